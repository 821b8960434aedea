' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid): columns, display columns, splits,
' styles and the small collections that 006 and 009 use. Written from their callers.

''' <summary>Look of a cell, a header, a group header or a row; an Empty colour or Nothing keeps the grid's.</summary>
Public Class Style
    Public BackColor As Color = Color.Empty
    Public ForeColor As Color = Color.Empty
    Public Font As Font
    Public HorizontalAlignment As AlignHorzEnum = AlignHorzEnum.General
    Public Locked As Boolean
    Public BackgroundPictureDrawMode As BackgroundPictureDrawModeEnum = BackgroundPictureDrawModeEnum.Center
    Public ForegroundImage As Image
    Public ForeGroundPicturePosition As ForeGroundPicturePositionEnum = ForeGroundPicturePositionEnum.LeftOfText
End Class

Public Class GroupInfo
    Public Interval As GroupIntervalEnum = GroupIntervalEnum.Default
    ''' <summary>Composite format of a group header: {0} the shown value, {1} the grouped value, {2} the row count.</summary>
    Public HeaderText As String = ""
    Public OutlineMode As OutlineModeEnum = OutlineModeEnum.StartExpanded
End Class

''' <summary>
''' Only Presentation is kept here, and a change to it rebuilds the grid's columns. The real
''' ValueItems also holds the list of value items and their translation settings, which this stub
''' does not have.
''' </summary>
Public Class ValueItems
    Private ReadOnly oColumn As C1DataColumn
    Private ePresentation As PresentationEnum = PresentationEnum.Normal
    Friend Sub New(ByVal col As C1DataColumn)
        oColumn = col
    End Sub
    Public Property Presentation As PresentationEnum
        Get
            Return ePresentation
        End Get
        Set(ByVal value As PresentationEnum)
            If value <> ePresentation Then
                ePresentation = value
                oColumn.Grid.RebuildColumns()
            End If
        End Set
    End Property
End Class

''' <summary>One field of the bound list: caption, field name, filter text and the current row's value.</summary>
Public Class C1DataColumn
    Friend ReadOnly Grid As BaseGrid.Frame
    Private sCaption As String
    Private sFilterText As String = ""
    Public DataField As String
    Public Tag As Object
    Public FilterDropdown As Boolean
    Public ReadOnly GroupInfo As New GroupInfo
    Public ReadOnly ValueItems As ValueItems
    Friend DataType As Type = GetType(String)

    Friend Sub New(ByVal oGrid As BaseGrid.Frame, ByVal sField As String, ByVal sCap As String)
        Grid = oGrid
        DataField = sField
        sCaption = sCap
        ValueItems = New ValueItems(Me)
    End Sub

    Public Property Caption As String
        Get
            Return sCaption
        End Get
        Set(ByVal value As String)
            sCaption = value
            Grid.RefreshHeaders()
        End Set
    End Property

    ''' <summary>Text typed in the filter bar for this column; a change raises FilterChange.</summary>
    Public Property FilterText As String
        Get
            Return sFilterText
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            If value <> sFilterText Then
                sFilterText = value
                Grid.OnFilterTextChanged(Me)
            End If
        End Set
    End Property

    ''' <summary>Value of this column on the current row.</summary>
    Public Property Value As Object
        Get
            If Grid.Row < 0 OrElse Grid.Row >= Grid.RowCount Then Return Nothing
            Return Grid.Item(Grid.Row, Grid.Columns.IndexOf(Me))
        End Get
        Set(ByVal v As Object)
            Grid.Item(Grid.Row, Grid.Columns.IndexOf(Me)) = v
        End Set
    End Property

    ''' <summary>Text of this column on the current row.</summary>
    Public Property Text As String
        Get
            Return Convert.ToString(Value)
        End Get
        Set(ByVal v As String)
            Value = v
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sCaption
    End Function
End Class

''' <summary>How one column shows in the split: width, visibility, lock and styles.</summary>
Public Class C1DisplayColumn
    Friend ReadOnly Grid As BaseGrid.Frame
    Public ReadOnly DataColumn As C1DataColumn
    Friend GridColumn As DataGridViewColumn
    Private iWidth As Integer = 100
    Private bVisible As Boolean = True
    Private bLocked As Boolean
    Public ReadOnly Style As New Style
    Public ReadOnly HeadingStyle As New Style
    Public ReadOnly GroupHeaderStyle As New Style
    Public OwnerDraw As Boolean
    Public FetchStyle As Boolean
    Public Merge As ColumnMergeEnum = ColumnMergeEnum.None

    Friend Sub New(ByVal oGrid As BaseGrid.Frame, ByVal oCol As C1DataColumn)
        Grid = oGrid
        DataColumn = oCol
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return DataColumn.Caption
        End Get
    End Property

    Public Property Width As Integer
        Get
            If GridColumn IsNot Nothing Then Return GridColumn.Width
            Return iWidth
        End Get
        Set(ByVal value As Integer)
            iWidth = value
            If GridColumn IsNot Nothing Then GridColumn.Width = Math.Max(value, GridColumn.MinimumWidth)
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return bVisible
        End Get
        Set(ByVal value As Boolean)
            bVisible = value
            If GridColumn IsNot Nothing Then GridColumn.Visible = value
            Grid.RefreshLayout()
        End Set
    End Property

    Public Property Locked As Boolean
        Get
            Return bLocked
        End Get
        Set(ByVal value As Boolean)
            bLocked = value
            Grid.ApplyReadOnly()
        End Set
    End Property

    ''' <summary>Fits the width to the header and the cells of the list (the first 500 rows).</summary>
    Public Sub AutoSize()
        If GridColumn Is Nothing Then Exit Sub
        Width = Grid.PreferredWidth(Me)
    End Sub
End Class

Public Class C1DataColumnCollection
    Inherits CollectionBase
    Private ReadOnly oGrid As BaseGrid.Frame
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
    End Sub
    Friend Sub AddColumn(ByVal col As C1DataColumn)
        List.Add(col)
    End Sub
    Default Public ReadOnly Property Item(ByVal index As Integer) As C1DataColumn
        Get
            Return CType(List(index), C1DataColumn)
        End Get
    End Property
    ''' <summary>By caption, else by field name, ignoring case; an unknown name throws.</summary>
    Default Public ReadOnly Property Item(ByVal name As String) As C1DataColumn
        Get
            Dim i As Integer = IndexOf(name)
            If i < 0 Then Throw New ArgumentException("Colonna non trovata: " & name)
            Return Item(i)
        End Get
    End Property
    Public Function IndexOf(ByVal col As C1DataColumn) As Integer
        Return List.IndexOf(col)
    End Function
    Public Function IndexOf(ByVal name As String) As Integer
        For i As Integer = 0 To Count - 1
            If String.Equals(Item(i).Caption, name, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        For i As Integer = 0 To Count - 1
            If String.Equals(Item(i).DataField, name, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
    Protected Overrides Sub OnClearComplete()
        oGrid.OnColumnsCleared()
    End Sub
End Class

''' <summary>A list of columns: count, index and For Each.</summary>
Public Class ColumnList(Of T)
    Implements IEnumerable
    Friend ReadOnly Items As New List(Of T)
    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal index As Integer) As T
        Get
            Return Items(index)
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.ToArray().GetEnumerator()
    End Function
End Class

Public Class C1DisplayColumnCollection
    Inherits ColumnList(Of C1DisplayColumn)
    Private ReadOnly oGrid As BaseGrid.Frame
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
    End Sub
    Default Public Overloads ReadOnly Property Item(ByVal name As String) As C1DisplayColumn
        Get
            Return Items(oGrid.Columns.IndexOf(oGrid.Columns(name)))
        End Get
    End Property
    Default Public Overloads ReadOnly Property Item(ByVal col As C1DataColumn) As C1DisplayColumn
        Get
            For Each dc As C1DisplayColumn In Items
                If dc.DataColumn Is col Then Return dc
            Next
            Throw New ArgumentException("Colonna non trovata")
        End Get
    End Property
End Class

''' <summary>The rows of the bound list as the grid shows them (after filter and sort).</summary>
Public Class RowCollection
    Private ReadOnly oGrid As BaseGrid.Frame
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            Return oGrid.RowCount
        End Get
    End Property
    ''' <summary>Empties the grid of an unbound list: the rows it shows are dropped.</summary>
    Public Sub Clear()
        oGrid.ClearShownRows()
    End Sub
End Class

Public Class SelectedRowCollection
    Private ReadOnly oGrid As BaseGrid.Frame
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            Return oGrid.SelectedDataRows.Count
        End Get
    End Property
    Public Sub Clear()
        oGrid.ClearSelection()
    End Sub
End Class

''' <summary>Columns the user picked by clicking their header (Ctrl or Shift adds one).</summary>
Public Class SelectedColumnCollection
    Inherits ColumnList(Of C1DataColumn)
    ''' <summary>A column that is not selected throws.</summary>
    Default Public Overloads ReadOnly Property Item(ByVal name As String) As C1DataColumn
        Get
            Return Find(Items, name, "Colonna non selezionata: ")
        End Get
    End Property
    Public Sub Clear()
        Items.Clear()
    End Sub
    ''' <summary>The column of the list whose caption (or field name) is the name; none throws.</summary>
    Friend Shared Function Find(ByVal cols As List(Of C1DataColumn), ByVal name As String, ByVal sError As String) As C1DataColumn
        For Each c As C1DataColumn In cols
            If String.Equals(c.Caption, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return c
        Next
        Throw New ArgumentException(sError & name)
    End Function
End Class

Public Class GroupedColumnCollection
    Inherits ColumnList(Of C1DataColumn)
    Private ReadOnly oGrid As BaseGrid.Frame
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
    End Sub
    Default Public Overloads ReadOnly Property Item(ByVal name As String) As C1DataColumn
        Get
            Return SelectedColumnCollection.Find(Items, name, "Colonna non raggruppata: ")
        End Get
    End Property
    Public Function Add(ByVal col As C1DataColumn) As Integer
        If col Is Nothing Then Throw New ArgumentNullException("col")
        If Not Items.Contains(col) Then
            Items.Add(col)
            oGrid.RebuildView()
        End If
        Return Items.IndexOf(col)
    End Function
    Public Sub Remove(ByVal col As C1DataColumn)
        If Items.Remove(col) Then oGrid.RebuildView()
    End Sub
    Public Sub Clear()
        If Items.Count > 0 Then
            Items.Clear()
            oGrid.RebuildView()
        End If
    End Sub
End Class

''' <summary>The one split of the grid.</summary>
Public Class GridSplit
    Private ReadOnly oGrid As BaseGrid.Frame
    Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
    Public ReadOnly Property Rows As RowCollection
    Friend Sub New(ByVal grid As BaseGrid.Frame)
        oGrid = grid
        DisplayColumns = New C1DisplayColumnCollection(grid)
        Rows = New RowCollection(grid)
    End Sub
    Public Property ColumnCaptionHeight As Integer
        Get
            Return oGrid.InnerGrid.ColumnHeadersHeight
        End Get
        Set(ByVal value As Integer)
            oGrid.InnerGrid.ColumnHeadersHeight = Math.Max(value, 4)
        End Set
    End Property
    Public Property HorizontalOffset As Integer
        Get
            Return oGrid.InnerGrid.HorizontalScrollingOffset
        End Get
        Set(ByVal value As Integer)
            oGrid.InnerGrid.HorizontalScrollingOffset = value
        End Set
    End Property
End Class

Public Class SplitCollection
    Private ReadOnly oSplit As GridSplit
    Friend Sub New(ByVal s As GridSplit)
        oSplit = s
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            ' Count is fixed at 1 and Item accepts only index 0. The real True DBGrid can be
            ' divided into several splits, each with its own display columns.
            Return 1
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal index As Integer) As GridSplit
        Get
            If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
            Return oSplit
        End Get
    End Property
End Class

Public Class StyleCollection
    Private ReadOnly oStyles As New Dictionary(Of String, Style)(StringComparer.OrdinalIgnoreCase)
    Default Public ReadOnly Property Item(ByVal name As String) As Style
        Get
            Dim s As Style = Nothing
            If Not oStyles.TryGetValue(name, s) Then
                s = New Style
                oStyles(name) = s
            End If
            Return s
        End Get
    End Property
End Class

Public Class GridLines
    Public Style As LineStyleEnum = LineStyleEnum.Single
End Class

Public Class PrintInfo
    Public PageSettings As System.Drawing.Printing.PageSettings
End Class

Public Class PreviewInfo
    Public Location As Point
    Public Size As Size
    Public ZoomFactor As Double = 100
End Class
