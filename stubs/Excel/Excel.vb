' STAND-IN for the Excel automation server ("Excel.Application") that 004's ModUtility.ExportToExcel
' drives late bound. There is no Excel here: this holds only the members ExportToExcel calls, and writes
' a real .xls workbook with NPOI (HSSF). Compiled into 004; VB's CreateObject("Excel.Application")
' makes it through its ProgId.
Namespace Global.Excel

    <Runtime.InteropServices.ComVisible(True), Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Private iSheets As Integer = 1
        Private ReadOnly oWorkbooks As Workbooks
        Friend ActiveSheet As Worksheet
        Friend Sheets As New List(Of Worksheet)

        Public Sub New()
            oWorkbooks = New Workbooks(Me)
        End Sub

        Public Property SheetsInNewWorkbook() As Integer
            Get
                Return iSheets
            End Get
            Set(ByVal value As Integer)
                iSheets = value
            End Set
        End Property

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return oWorkbooks
            End Get
        End Property

        Public ReadOnly Property Worksheets(ByVal index As Integer) As Worksheet
            Get
                Return Sheets(index - 1)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return ActiveSheet.Cells(row, column)
            End Get
        End Property

        Public ReadOnly Property ActiveCell() As Range
            Get
                ' Always the first cell of the active sheet; in Excel the active cell follows the
                ' selection.
                Return ActiveSheet.Cells(1, 1)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly oApp As Application

        Friend Sub New(ByVal app As Application)
            oApp = app
        End Sub

        Public Sub Add()
            Dim oBook As New NPOI.HSSF.UserModel.HSSFWorkbook()
            oApp.Sheets.Clear()
            For i As Integer = 1 To Math.Max(1, oApp.SheetsInNewWorkbook)
                oApp.Sheets.Add(New Worksheet(oApp, oBook, oBook.CreateSheet("Foglio" & i)))
            Next
            oApp.ActiveSheet = oApp.Sheets(0)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly oApp As Application
        Friend ReadOnly Book As NPOI.HSSF.UserModel.HSSFWorkbook
        Friend ReadOnly Sheet As NPOI.SS.UserModel.ISheet

        Friend Sub New(ByVal app As Application, ByVal oBook As NPOI.HSSF.UserModel.HSSFWorkbook, ByVal oSheet As NPOI.SS.UserModel.ISheet)
            oApp = app : Book = oBook : Sheet = oSheet
        End Sub

        Public Sub [Select]()
            oApp.ActiveSheet = Me
        End Sub

        Public ReadOnly Property Columns() As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return New Range(Me, row, column)
            End Get
        End Property

        Public Sub SaveAs(ByVal filename As String)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(filename)))
            Using oFile As New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
                Book.Write(oFile)
            End Using
        End Sub
    End Class

    ''' <summary>A cell (row and column from 1), a whole row (column 0), a whole column (row 0) or every column (both 0).</summary>
    Public Class Range
        Private ReadOnly oSheet As Worksheet
        Private ReadOnly iRow As Integer, iColumn As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
            oSheet = sheet : iRow = row : iColumn = column
        End Sub

        Public ReadOnly Property Worksheet() As Worksheet
            Get
                Return oSheet
            End Get
        End Property

        Public ReadOnly Property EntireRow() As Range
            Get
                Return New Range(oSheet, iRow, 0)
            End Get
        End Property

        Public ReadOnly Property EntireColumn() As Range
            Get
                Return New Range(oSheet, 0, iColumn)
            End Get
        End Property

        Public ReadOnly Property Font() As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Private Function Cell() As NPOI.SS.UserModel.ICell
            Dim oRow = If(oSheet.Sheet.GetRow(iRow - 1), oSheet.Sheet.CreateRow(iRow - 1))
            Return If(oRow.GetCell(iColumn - 1), oRow.CreateCell(iColumn - 1))
        End Function

        Public Property Value() As Object
            Get
                Dim oRow = oSheet.Sheet.GetRow(iRow - 1)
                Dim oCell = If(oRow Is Nothing, Nothing, oRow.GetCell(iColumn - 1))
                If oCell Is Nothing Then Return Nothing
                If oCell.CellType = NPOI.SS.UserModel.CellType.Numeric Then Return oCell.NumericCellValue
                If oCell.CellType = NPOI.SS.UserModel.CellType.Boolean Then Return oCell.BooleanCellValue
                Return oCell.StringCellValue
            End Get
            Set(ByVal v As Object)
                Dim oCell = Cell()
                If v Is Nothing OrElse IsDBNull(v) Then
                    oCell.SetBlank()
                ElseIf TypeOf v Is Boolean Then
                    oCell.SetCellValue(CBool(v))
                ElseIf TypeOf v Is Byte() Then
                    oCell.SetCellValue("")
                ElseIf TypeOf v IsNot String AndAlso TypeOf v IsNot Date AndAlso IsNumeric(v) Then
                    oCell.SetCellValue(CDbl(v))
                Else
                    ' Strings and dates are written as text here, so "12" stays text and a Date
                    ' becomes its string in the current culture; Excel turns a numeric string into
                    ' a number and stores a Date as a date value.
                    oCell.SetCellValue(CStr(v))
                End If
            End Set
        End Property

        ''' <summary>Widens the column(s) to the longest text they hold.</summary>
        Public Sub AutoFit()
            Dim s = oSheet.Sheet
            Dim iLast As Integer = If(iColumn > 0, iColumn - 1, -1)
            For r As Integer = s.FirstRowNum To s.LastRowNum
                Dim oRow = s.GetRow(r)
                If oRow IsNot Nothing AndAlso iColumn = 0 Then iLast = Math.Max(iLast, oRow.LastCellNum - 1)
            Next
            For c As Integer = If(iColumn > 0, iColumn - 1, 0) To iLast
                ' Width is counted in characters, the longest cell text plus two, at least 8 and
                ' at most 255, rather than measured from the rendered font as Excel does; a
                ' longest text of 20 characters gives 22 × 256 units.
                Dim iWidth As Integer = 8
                For r As Integer = s.FirstRowNum To s.LastRowNum
                    Dim oRow = s.GetRow(r)
                    Dim oCell = If(oRow Is Nothing, Nothing, oRow.GetCell(c))
                    If oCell IsNot Nothing Then iWidth = Math.Max(iWidth, oCell.ToString().Length + 2)
                Next
                s.SetColumnWidth(c, Math.Min(255, iWidth) * 256)
            Next
        End Sub

        Friend Sub SetBold(ByVal bBold As Boolean)
            Dim oFont = oSheet.Book.CreateFont()
            oFont.IsBold = bBold
            Dim oStyle = oSheet.Book.CreateCellStyle()
            oStyle.SetFont(oFont)
            ' Bold goes to the whole row of the range, whatever its column, and each existing cell
            ' gets a fresh style in place of its old one; Excel changes only the cells of the
            ' range and keeps their other formatting.
            Dim oRow = If(oSheet.Sheet.GetRow(iRow - 1), oSheet.Sheet.CreateRow(iRow - 1))
            oRow.RowStyle = oStyle
            For Each oCell As NPOI.SS.UserModel.ICell In oRow.Cells
                oCell.CellStyle = oStyle
            Next
        End Sub
    End Class

    Public Class Font
        Private ReadOnly oRange As Range

        Friend Sub New(ByVal range As Range)
            oRange = range
        End Sub

        Public WriteOnly Property Bold() As Boolean
            Set(ByVal value As Boolean)
                oRange.SetBold(value)
            End Set
        End Property
    End Class

End Namespace
