' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid): the enumerations and event
' arguments that 006 and 009 name. Written from their callers.

Public Enum DirectionAfterEnterEnum
    MoveNone
    MoveRight
    MoveDown
End Enum

Public Enum MarqueeEnum
    DottedCellBorder
    SolidCellBorder
    HighlightCell
    HighlightRow
    HighlightRowRaiseCell
    NoMarquee
    FloatingEditor
    DottedRowBorder
End Enum

Public Enum MultiSelectEnum
    None
    Simple
    Extended
End Enum

Public Enum ScrollBarEnum
    Horizontal
    Vertical
End Enum

Public Enum DataViewEnum
    Normal
    GroupBy
End Enum

Public Enum SortDirEnum
    None
    Ascending
    Descending
End Enum

Public Enum ForeGroundPicturePositionEnum
    LeftOfText
    RightOfText
    PictureOnly
End Enum

Public Enum OutlineModeEnum
    StartExpanded
    StartCollapsed
End Enum

''' <summary>Default groups by the whole value; Alphabet by the value's text.</summary>
Public Enum GroupIntervalEnum
    [Default]
    Alphabet
End Enum

Public Enum LineStyleEnum
    None
    [Single]
End Enum

Public Enum ColumnMergeEnum
    None
    Restricted
    Free
End Enum

Public Enum RowSelectorEnum
    AllRows
    SelectedRows
End Enum

''' <summary>
''' Only Normal and CheckBox exist here. The real PresentationEnum also has combo box and radio
''' button presentations.
''' </summary>
Public Enum PresentationEnum
    Normal
    CheckBox
End Enum

Public Enum AlignHorzEnum
    General
    Near
    Center
    Far
End Enum

Public Enum BackgroundPictureDrawModeEnum
    Center
    Tile
    Stretch
    Fit
End Enum

Public Class ColEventArgs
    Inherits EventArgs
    Public ReadOnly ColIndex As Integer
    Public Sub New(ByVal iCol As Integer)
        ColIndex = iCol
    End Sub
End Class

Public Class FilterEventArgs
    Inherits EventArgs
End Class

Public Class RowColChangeEventArgs
    Inherits EventArgs
    Public ReadOnly LastRow As Integer
    Public ReadOnly LastCol As Integer
    Public Sub New(ByVal iLastRow As Integer, ByVal iLastCol As Integer)
        LastRow = iLastRow
        LastCol = iLastCol
    End Sub
End Class

Public Class BeforeColUpdateEventArgs
    Inherits EventArgs
    Public ReadOnly ColIndex As Integer
    Public ReadOnly OldValue As Object
    Public Cancel As Boolean
    Public Sub New(ByVal iCol As Integer, ByVal oOld As Object)
        ColIndex = iCol
        OldValue = oOld
    End Sub
End Class

Public Class FetchRowStyleEventArgs
    Inherits EventArgs
    Public ReadOnly Row As Integer
    Public ReadOnly CellStyle As Style
    Public Sub New(ByVal iRow As Integer, ByVal oStyle As Style)
        Row = iRow
        CellStyle = oStyle
    End Sub
End Class

Public Class FetchScrollTipsEventArgs
    Inherits EventArgs
    Public ReadOnly ScrollBar As ScrollBarEnum
    Public ReadOnly ColIndex As Integer
    Public ReadOnly Row As Integer
    Public ScrollTip As String = ""
    Public ReadOnly TipStyle As New Style
    Public Sub New(ByVal eBar As ScrollBarEnum, ByVal iCol As Integer, ByVal iRow As Integer)
        ScrollBar = eBar
        ColIndex = iCol
        Row = iRow
    End Sub
End Class

Public Class GroupIntervalEventArgs
    Inherits EventArgs
    Public ReadOnly Row As Integer
    Public ReadOnly Col As C1DisplayColumn
    Public Value As String
    Public Sub New(ByVal iRow As Integer, ByVal oCol As C1DisplayColumn, ByVal sValue As String)
        Row = iRow
        Col = oCol
        Value = sValue
    End Sub
End Class

Public Class OwnerDrawCellEventArgs
    Inherits EventArgs
    Public ReadOnly Row As Integer
    Public ReadOnly Col As Integer
    Public ReadOnly Text As String
    Public ReadOnly CellRect As Rectangle
    Public ReadOnly Graphics As Graphics
    Public ReadOnly Style As Style
    Public Handled As Boolean
    Public Sub New(ByVal iRow As Integer, ByVal iCol As Integer, ByVal sText As String, ByVal rCell As Rectangle, ByVal g As Graphics, ByVal oStyle As Style)
        Row = iRow
        Col = iCol
        Text = sText
        CellRect = rCell
        Graphics = g
        Style = oStyle
    End Sub
End Class

Public Delegate Sub ColEventHandler(ByVal sender As Object, ByVal e As ColEventArgs)
Public Delegate Sub FilterEventHandler(ByVal sender As Object, ByVal e As FilterEventArgs)
Public Delegate Sub RowColChangeEventHandler(ByVal sender As Object, ByVal e As RowColChangeEventArgs)
Public Delegate Sub BeforeColUpdateEventHandler(ByVal sender As Object, ByVal e As BeforeColUpdateEventArgs)
Public Delegate Sub FetchRowStyleEventHandler(ByVal sender As Object, ByVal e As FetchRowStyleEventArgs)
Public Delegate Sub FetchScrollTipsEventHandler(ByVal sender As Object, ByVal e As FetchScrollTipsEventArgs)
Public Delegate Sub GroupIntervalEventHandler(ByVal sender As Object, ByVal e As GroupIntervalEventArgs)
Public Delegate Sub OwnerDrawCellEventHandler(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs)
