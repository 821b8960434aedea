' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid.C1TrueDBGrid), written from the calls
' of 006 (FrmList, FrmSqlBuilder) and 009 (Main, ModConfig). A WinForms DataGridView in virtual mode
' shows the rows of the bound list through the form's CurrencyManager, so Row is the position that
' other bindings of the same list see. It adds a caption, a group-by area (grouped rows with
' headers), a filter bar, header clicks that select and sort columns, owner-drawn cells, row styles,
' scroll tips and the exports (delimited text and PDF).

Public Class C1TrueDBGrid
    Inherits BaseGrid.Frame
End Class

Namespace BaseGrid

    Partial Public Class Frame
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>One shown row: a data row of the list, or the header of a group.</summary>
        Private Class ShownRow
            Public IsGroup As Boolean
            Public DataIndex As Integer
            Public Level As Integer
            Public Key As String
            Public Text As String
            Public Column As C1DisplayColumn
            Public Count As Integer
        End Class

        ''' <summary>The DataGridView inside, with Enter kept from moving the cell when DirectionAfterEnter says so.</summary>
        Friend Class GridView
            Inherits DataGridView
            Friend Owner As Frame
            Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
                If (keyData And Keys.KeyCode) = Keys.Enter AndAlso Not IsCurrentCellInEditMode Then
                    Dim e As New KeyEventArgs(keyData)
                    OnKeyDown(e)
                    If Owner.DirectionAfterEnter = DirectionAfterEnterEnum.MoveNone OrElse e.Handled Then Return True
                End If
                Return MyBase.ProcessDialogKey(keyData)
            End Function
            Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
                If e.KeyCode = Keys.Enter AndAlso Owner.DirectionAfterEnter = DirectionAfterEnterEnum.MoveNone Then Return True
                Return MyBase.ProcessDataGridViewKey(e)
            End Function
        End Class

        Friend ReadOnly InnerGrid As New GridView
        Private ReadOnly lblCaption As New Label
        Private ReadOnly pnlGroup As New FlowLayoutPanel
        Private ReadOnly pnlFilter As New Panel
        Private ReadOnly oFilterBoxes As New List(Of TextBox)
        Private ReadOnly oTip As New ToolTip

        Private oDataSource As Object
        Private sDataMember As String = ""
        Private cm As CurrencyManager
        Private oShown As List(Of ShownRow)
        Private ReadOnly oCollapsed As New HashSet(Of String)
        Private bSync As Boolean
        Private bBuilding As Boolean
        Private iCol As Integer
        Private iLastRow As Integer
        Private iDragCol As Integer = -1
        Private oDragStart As Point

        Public ReadOnly Property Columns As C1DataColumnCollection
        Public ReadOnly Property Splits As SplitCollection
        Private ReadOnly oSplit As GridSplit
        Public ReadOnly Property GroupedColumns As GroupedColumnCollection
        Public ReadOnly Property SelectedCols As New SelectedColumnCollection
        Public ReadOnly Property SelectedRows As SelectedRowCollection
        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Styles As New StyleCollection
        Public ReadOnly Property EvenRowStyle As New Style
        Public ReadOnly Property SelectedStyle As New Style
        Public ReadOnly Property HighLightRowStyle As New Style
        Public ReadOnly Property RowDivider As New GridLines
        Public ReadOnly Property Images As New List(Of Image)
        Public ReadOnly Property PrintInfo As New PrintInfo
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        ''' <summary>
        ''' The value is only stored and nothing here reads it, so a layout put in it is not
        ''' applied, whereas True DBGrid keeps the grid's saved layout in PropBag.
        ''' </summary>
        Public Property PropBag As String = ""

        Public Property AllowUpdate As Boolean = True
        Public Property AllowColSelect As Boolean = True
        ''' <summary>True: the grid filters the list itself from the filter bar. False: FilterChange alone.</summary>
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property AllowDrag As Boolean
        Public Property AlternatingRows As Boolean
        Public Property DirectionAfterEnter As DirectionAfterEnterEnum = DirectionAfterEnterEnum.MoveRight
        Public Property FetchRowStyles As Boolean
        Public Property FilterActive As Boolean
        ''' <summary>
        ''' Nothing here reads this value, and the inner grid's MultiSelect is fixed to False, so at
        ''' most one row is ever selected, whereas True DBGrid with Simple or Extended lets the user
        ''' select several rows.
        ''' </summary>
        Public Property MultiSelect As MultiSelectEnum = MultiSelectEnum.Simple
        Public Property ScrollTips As Boolean
        ''' <summary>
        ''' Nothing here reads this value, so the area below the last row stays blank, whereas True
        ''' DBGrid fills it with empty rows when this is True.
        ''' </summary>
        Public Property EmptyRows As Boolean

        Public Event HeadClick As ColEventHandler
        Public Event AfterSort As FilterEventHandler
        Public Event FilterChange As EventHandler
        Public Event RowColChange As RowColChangeEventHandler
        Public Event BeforeColUpdate As BeforeColUpdateEventHandler
        Public Event AfterColUpdate As ColEventHandler
        Public Event FetchRowStyle As FetchRowStyleEventHandler
        Public Event FetchScrollTips As FetchScrollTipsEventHandler
        Public Event GroupInterval As GroupIntervalEventHandler
        Public Event OwnerDrawCell As OwnerDrawCellEventHandler

        Public Sub New()
            Columns = New C1DataColumnCollection(Me)
            oSplit = New GridSplit(Me)
            Splits = New SplitCollection(oSplit)
            GroupedColumns = New GroupedColumnCollection(Me)
            SelectedRows = New SelectedRowCollection(Me)
            Rows = New RowCollection(Me)
            SetStyle(ControlStyles.Selectable, True)
            Styles("Normal").Font = Font

            InnerGrid.Owner = Me
            InnerGrid.Dock = DockStyle.Fill
            InnerGrid.VirtualMode = True
            InnerGrid.AllowUserToAddRows = False
            InnerGrid.AllowUserToDeleteRows = False
            InnerGrid.AllowUserToResizeRows = False
            InnerGrid.MultiSelect = False
            InnerGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
            InnerGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            InnerGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            InnerGrid.BackgroundColor = SystemColors.Window
            InnerGrid.RowHeadersWidth = 16
            InnerGrid.RowTemplate.Height = 18

            lblCaption.Dock = DockStyle.Top
            lblCaption.TextAlign = ContentAlignment.MiddleCenter
            lblCaption.BackColor = SystemColors.ActiveCaption
            lblCaption.ForeColor = SystemColors.ActiveCaptionText
            lblCaption.Visible = False
            pnlGroup.Dock = DockStyle.Top
            pnlGroup.Height = 26
            pnlGroup.BackColor = SystemColors.ControlDark
            pnlGroup.AllowDrop = True
            pnlGroup.Visible = False
            pnlFilter.Dock = DockStyle.Top
            pnlFilter.Height = 22
            pnlFilter.Visible = False

            Controls.Add(InnerGrid)
            Controls.Add(pnlFilter)
            Controls.Add(pnlGroup)
            Controls.Add(lblCaption)
            RefreshGroupArea()

            AddHandler InnerGrid.CellValueNeeded, AddressOf Grid_CellValueNeeded
            AddHandler InnerGrid.CellValuePushed, AddressOf Grid_CellValuePushed
            AddHandler InnerGrid.CellBeginEdit, AddressOf Grid_CellBeginEdit
            AddHandler InnerGrid.CellValidating, AddressOf Grid_CellValidating
            AddHandler InnerGrid.CellFormatting, AddressOf Grid_CellFormatting
            AddHandler InnerGrid.CellPainting, AddressOf Grid_CellPainting
            AddHandler InnerGrid.RowPostPaint, AddressOf Grid_RowPostPaint
            AddHandler InnerGrid.CellClick, AddressOf Grid_CellClick
            AddHandler InnerGrid.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler InnerGrid.CurrentCellDirtyStateChanged, AddressOf Grid_DirtyStateChanged
            AddHandler InnerGrid.ColumnHeaderMouseClick, AddressOf Grid_ColumnHeaderMouseClick
            AddHandler InnerGrid.DataError, AddressOf Grid_DataError
            AddHandler InnerGrid.Scroll, AddressOf Grid_Scroll
            AddHandler InnerGrid.ColumnWidthChanged, AddressOf Grid_LayoutChanged
            AddHandler InnerGrid.ColumnDisplayIndexChanged, AddressOf Grid_LayoutChanged
            AddHandler InnerGrid.RowHeadersWidthChanged, AddressOf Grid_LayoutChanged
            AddHandler InnerGrid.Resize, AddressOf Grid_LayoutChanged
            AddHandler InnerGrid.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler InnerGrid.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler InnerGrid.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler InnerGrid.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler InnerGrid.Click, Sub(s, e) OnClick(e)
            AddHandler InnerGrid.LostFocus, Sub(s, e) OnLostFocus(e)
            AddHandler InnerGrid.GotFocus, Sub(s, e) OnGotFocus(e)
            AddHandler InnerGrid.MouseMove, AddressOf Grid_MouseMove
            AddHandler InnerGrid.MouseDown, AddressOf Grid_MouseDown
            AddHandler InnerGrid.MouseUp, Sub(s, e) OnMouseUp(Translate(e))
            AddHandler InnerGrid.MouseClick, Sub(s, e) OnMouseClick(Translate(e))
            AddHandler InnerGrid.DragEnter, Sub(s, e) OnDragEnter(e)
            AddHandler InnerGrid.DragOver, Sub(s, e) OnDragOver(e)
            AddHandler InnerGrid.DragDrop, Sub(s, e) OnDragDrop(e)
            AddHandler pnlGroup.DragEnter, AddressOf Group_DragEnter
            AddHandler pnlGroup.DragDrop, AddressOf Group_DragDrop
        End Sub

#Region "Binding"

        Public Property DataSource As Object
            Get
                Return oDataSource
            End Get
            Set(ByVal value As Object)
                Bind(value, sDataMember, Columns.Count > 0)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return sDataMember
            End Get
            Set(ByVal value As String)
                sDataMember = If(value, "")
                If oDataSource IsNot Nothing Then Bind(oDataSource, sDataMember, False)
            End Set
        End Property

        ''' <summary>Unbinds the grid.</summary>
        Public Sub SetDataBinding()
            Bind(Nothing, "", True)
        End Sub

        ''' <summary>Binds the grid; with holdFields False the columns are made anew from the list.</summary>
        Public Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String, Optional ByVal holdFields As Boolean = False)
            Bind(dataSource, dataMember, holdFields)
        End Sub

        ''' <summary>Reads the list again; with holdFields False the columns are made anew.</summary>
        Public Sub Rebind(Optional ByVal holdFields As Boolean = True)
            Bind(oDataSource, sDataMember, holdFields)
        End Sub

        Private Sub Bind(ByVal ds As Object, ByVal member As String, ByVal holdFields As Boolean)
            If cm IsNot Nothing Then
                RemoveHandler cm.ListChanged, AddressOf List_Changed
                RemoveHandler cm.PositionChanged, AddressOf List_PositionChanged
            End If
            cm = Nothing
            oDataSource = ds
            sDataMember = If(member, "")
            If ds IsNot Nothing Then
                If BindingContext Is Nothing Then BindingContext = New BindingContext
                cm = CType(BindingContext(ds, sDataMember), CurrencyManager)
                AddHandler cm.ListChanged, AddressOf List_Changed
                AddHandler cm.PositionChanged, AddressOf List_PositionChanged
            End If
            If Not holdFields OrElse (Columns.Count = 0 AndAlso cm IsNot Nothing) Then BuildColumns()
            iLastRow = Row
            RebuildView()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            If oDataSource IsNot Nothing AndAlso cm IsNot Nothing AndAlso BindingContext IsNot Nothing Then
                Dim cmNew As CurrencyManager = CType(BindingContext(oDataSource, sDataMember), CurrencyManager)
                If cmNew IsNot cm Then Bind(oDataSource, sDataMember, True)
            End If
        End Sub

        Private Sub BuildColumns()
            bBuilding = True
            Try
                Columns.Clear()
            Finally
                bBuilding = False
            End Try
            If cm Is Nothing Then
                OnColumnsCleared()
                Exit Sub
            End If
            Dim oTable As DataTable = Nothing
            If TypeOf cm.List Is DataView Then oTable = CType(cm.List, DataView).Table
            For Each pd As PropertyDescriptor In cm.GetItemProperties()
                Dim sCaption As String = pd.Name
                If oTable IsNot Nothing AndAlso oTable.Columns.Contains(pd.Name) Then sCaption = oTable.Columns(pd.Name).Caption
                Dim col As New C1DataColumn(Me, pd.Name, sCaption)
                col.DataType = pd.PropertyType
                Columns.AddColumn(col)
                oSplit.DisplayColumns.Items.Add(New C1DisplayColumn(Me, col))
            Next
            BuildGridColumns()
        End Sub

        Friend Sub OnColumnsCleared()
            oSplit.DisplayColumns.Items.Clear()
            GroupedColumns.Items.Clear()
            SelectedCols.Items.Clear()
            If Not bBuilding Then BuildGridColumns()
        End Sub

        Private Sub BuildGridColumns()
            InnerGrid.RowCount = 0
            InnerGrid.Columns.Clear()
            For Each dc As C1DisplayColumn In oSplit.DisplayColumns.Items
                Dim gc As DataGridViewColumn
                If IsCheckColumn(dc.DataColumn) Then
                    gc = New DataGridViewCheckBoxColumn
                Else
                    gc = New DataGridViewTextBoxColumn
                End If
                gc.Name = dc.DataColumn.DataField
                gc.HeaderText = dc.DataColumn.Caption
                gc.SortMode = DataGridViewColumnSortMode.NotSortable
                gc.Width = dc.Width
                gc.Visible = dc.Visible
                dc.GridColumn = gc
                InnerGrid.Columns.Add(gc)
            Next
            BuildFilterBoxes()
            RefreshLayout()
        End Sub

        Friend Sub RebuildColumns()
            BuildGridColumns()
            RebuildView()
        End Sub

        Private Function IsCheckColumn(ByVal col As C1DataColumn) As Boolean
            Return col.DataType Is GetType(Boolean) OrElse col.ValueItems.Presentation = PresentationEnum.CheckBox
        End Function

        Private Sub List_Changed(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    If oShown Is Nothing AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < InnerGrid.RowCount Then
                        InnerGrid.InvalidateRow(e.NewIndex)
                    Else
                        RebuildView()
                    End If
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                    InnerGrid.Invalidate()
                Case Else
                    RebuildView()
            End Select
        End Sub

        Private Sub List_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If bSync Then Exit Sub
            SyncCurrentCell()
            RaiseRowColChange()
        End Sub

        Private Sub RaiseRowColChange()
            Dim iOldRow As Integer = iLastRow
            iLastRow = Row
            RaiseEvent RowColChange(Me, New RowColChangeEventArgs(iOldRow, iCol))
        End Sub

#End Region

#Region "Rows shown"

        ''' <summary>Makes the shown rows again from the list: plain, or grouped with a header per group.</summary>
        Friend Sub RebuildView()
            If InnerGrid.Columns.Count <> Columns.Count Then BuildGridColumns()
            RefreshGroupArea()
            oShown = Nothing
            Dim n As Integer = RowCount
            If DataView = DataViewEnum.GroupBy AndAlso GroupedColumns.Count > 0 AndAlso n > 0 Then oShown = MakeGroups(n)
            Dim iShown As Integer = If(oShown Is Nothing, n, oShown.Count)
            If InnerGrid.Columns.Count = 0 Then iShown = 0
            bSync = True
            Try
                If InnerGrid.IsCurrentCellInEditMode Then InnerGrid.CancelEdit()
                If InnerGrid.RowCount <> iShown Then
                    If InnerGrid.RowCount > iShown Then InnerGrid.CurrentCell = Nothing
                    InnerGrid.RowCount = iShown
                End If
            Finally
                bSync = False
            End Try
            SyncCurrentCell()
            InnerGrid.Invalidate()
        End Sub

        Private Function MakeGroups(ByVal n As Integer) As List(Of ShownRow)
            Dim oGroups As New List(Of C1DataColumn)(GroupedColumns.Items)
            Dim keys(n - 1)() As Object
            For i As Integer = 0 To n - 1
                Dim k(oGroups.Count - 1) As Object
                For g As Integer = 0 To oGroups.Count - 1
                    Dim v As Object = GetValue(i, oGroups(g))
                    If oGroups(g).GroupInfo.Interval = GroupIntervalEnum.Alphabet OrElse v Is Nothing OrElse TypeOf v Is DBNull Then v = Convert.ToString(v)
                    k(g) = v
                Next
                keys(i) = k
            Next
            ' Stable order by the grouped values, so rows keep the list's order inside a group.
            Dim sorted As List(Of Integer) = Enumerable.Range(0, n).OrderBy(Function(i) i, New GroupComparer(keys)).ToList()

            Dim result As New List(Of ShownRow)
            Dim allHeaders As New List(Of ShownRow)
            Dim headers(oGroups.Count - 1) As ShownRow
            Dim prev() As Object = Nothing
            Dim hidden As Integer = Integer.MaxValue
            For Each i As Integer In sorted
                Dim k() As Object = keys(i)
                Dim first As Integer = oGroups.Count
                If prev Is Nothing Then
                    first = 0
                Else
                    For g As Integer = 0 To oGroups.Count - 1
                        If CompareKey(prev(g), k(g)) <> 0 Then first = g : Exit For
                    Next
                End If
                If first < hidden Then hidden = Integer.MaxValue
                For g As Integer = first To oGroups.Count - 1
                    Dim sPath As String = ""
                    For p As Integer = 0 To g
                        sPath &= Convert.ToString(k(p)) & ChrW(1)
                    Next
                    Dim h As New ShownRow With {.IsGroup = True, .DataIndex = i, .Level = g, .Key = sPath,
                                                .Column = oSplit.DisplayColumns(oGroups(g)), .Text = Convert.ToString(k(g))}
                    headers(g) = h
                    allHeaders.Add(h)
                    If hidden = Integer.MaxValue Then
                        result.Add(h)
                        If oCollapsed.Contains(sPath) Then hidden = g
                    End If
                Next
                For g As Integer = 0 To oGroups.Count - 1
                    headers(g).Count += 1
                Next
                If hidden = Integer.MaxValue Then result.Add(New ShownRow With {.DataIndex = i})
                prev = k
            Next
            ' Header texts: the owner may change the shown value (GroupInterval), then HeaderText formats it.
            For Each h As ShownRow In allHeaders
                FormatHeader(h)
            Next
            Return result
        End Function

        Private Sub FormatHeader(ByVal h As ShownRow)
            Dim sKey As String = h.Text
            Dim e As New GroupIntervalEventArgs(h.DataIndex, h.Column, sKey)
            RaiseEvent GroupInterval(Me, e)
            Dim sFormat As String = h.Column.DataColumn.GroupInfo.HeaderText
            If String.IsNullOrEmpty(sFormat) Then
                h.Text = h.Column.DataColumn.Caption & ": " & e.Value & " (" & h.Count & ")"
            Else
                Try
                    h.Text = String.Format(sFormat, e.Value, sKey, h.Count)
                Catch ex As FormatException
                    h.Text = sFormat
                End Try
            End If
        End Sub

        Private Class GroupComparer
            Implements IComparer(Of Integer)
            Private ReadOnly oKeys()() As Object
            Public Sub New(ByVal keys()() As Object)
                oKeys = keys
            End Sub
            Public Function Compare(ByVal x As Integer, ByVal y As Integer) As Integer Implements IComparer(Of Integer).Compare
                For g As Integer = 0 To oKeys(x).Length - 1
                    Dim c As Integer = CompareKey(oKeys(x)(g), oKeys(y)(g))
                    If c <> 0 Then Return c
                Next
                Return x.CompareTo(y)
            End Function
        End Class

        Private Shared Function CompareKey(ByVal a As Object, ByVal b As Object) As Integer
            If TypeOf a Is String OrElse TypeOf b Is String OrElse a.GetType() IsNot b.GetType() Then
                Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase)
            End If
            If TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
        End Function

        Private Function ShownRowAt(ByVal iShown As Integer) As ShownRow
            If oShown Is Nothing Then Return New ShownRow With {.DataIndex = iShown}
            If iShown < 0 OrElse iShown >= oShown.Count Then Return Nothing
            Return oShown(iShown)
        End Function

        Private Function ShownIndexOf(ByVal iData As Integer) As Integer
            If oShown Is Nothing Then Return If(iData < InnerGrid.RowCount, iData, -1)
            For i As Integer = 0 To oShown.Count - 1
                If Not oShown(i).IsGroup AndAlso oShown(i).DataIndex = iData Then Return i
            Next
            Return -1
        End Function

        Private Sub SyncCurrentCell()
            If cm Is Nothing OrElse InnerGrid.RowCount = 0 OrElse InnerGrid.Columns.Count = 0 Then Exit Sub
            Dim iShown As Integer = ShownIndexOf(cm.Position)
            If iShown < 0 Then Exit Sub
            Dim c As Integer = If(iCol >= 0 AndAlso iCol < InnerGrid.Columns.Count AndAlso InnerGrid.Columns(iCol).Visible, iCol, FirstVisibleColumn())
            If c < 0 Then Exit Sub
            If iCol < 0 OrElse iCol >= InnerGrid.Columns.Count Then iCol = c
            If InnerGrid.CurrentCell IsNot Nothing AndAlso InnerGrid.CurrentCell.RowIndex = iShown AndAlso InnerGrid.CurrentCell.ColumnIndex = c Then Exit Sub
            bSync = True
            Try
                InnerGrid.CurrentCell = InnerGrid(c, iShown)
            Catch ex As Exception
            Finally
                bSync = False
            End Try
        End Sub

        Private Function FirstVisibleColumn() As Integer
            Dim gc As DataGridViewColumn = InnerGrid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
            Return If(gc Is Nothing, -1, gc.Index)
        End Function

        Friend Sub ClearShownRows()
            If cm Is Nothing Then InnerGrid.RowCount = 0
        End Sub

        Friend Function SelectedDataRows() As List(Of Integer)
            Dim l As New List(Of Integer)
            For Each r As DataGridViewRow In InnerGrid.SelectedRows
                Dim s As ShownRow = ShownRowAt(r.Index)
                If s IsNot Nothing AndAlso Not s.IsGroup Then l.Add(s.DataIndex)
            Next
            Return l
        End Function

        Public Shadows Sub ClearSelection()
            InnerGrid.ClearSelection()
        End Sub

#End Region

#Region "Values"

        Private Function ItemOf(ByVal iRow As Integer) As Object
            If cm Is Nothing OrElse iRow < 0 OrElse iRow >= cm.Count Then Throw New ArgumentOutOfRangeException("row")
            Return cm.List(iRow)
        End Function

        Private Function GetValue(ByVal iRow As Integer, ByVal col As C1DataColumn) As Object
            Dim oItem As Object = ItemOf(iRow)
            If TypeOf oItem Is DataRowView Then Return CType(oItem, DataRowView).Row(col.DataField)
            Return cm.GetItemProperties().Find(col.DataField, True).GetValue(oItem)
        End Function

        Private Sub SetValue(ByVal iRow As Integer, ByVal col As C1DataColumn, ByVal value As Object)
            Dim oItem As Object = ItemOf(iRow)
            If TypeOf oItem Is DataRowView Then
                Dim dr As DataRow = CType(oItem, DataRowView).Row
                Dim dcol As DataColumn = dr.Table.Columns(col.DataField)
                If value Is Nothing OrElse (dcol.DataType IsNot GetType(String) AndAlso TypeOf value Is String AndAlso CStr(value) = "") Then value = DBNull.Value
                dr(dcol) = value
            Else
                cm.GetItemProperties().Find(col.DataField, True).SetValue(oItem, value)
            End If
            InnerGrid.Invalidate()
        End Sub

        ''' <summary>Value of a column on a row of the list as shown (0 = first row after filter and sort); Null reads as "".</summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Dim v As Object = GetValue(row, Columns(col))
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
                Return v
            End Get
            Set(ByVal value As Object)
                SetValue(row, Columns(col), value)
                bCellWritten = True
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As String) As Object
            Get
                Return Item(row, Columns.IndexOf(Columns(col)))
            End Get
            Set(ByVal value As Object)
                Item(row, Columns.IndexOf(Columns(col))) = value
            End Set
        End Property

        Public Function RowBookmark(ByVal row As Integer) As Integer
            Return row
        End Function

        ''' <summary>Rows of the list after filter (the group headers are not counted).</summary>
        Public ReadOnly Property RowCount As Integer
            Get
                If cm Is Nothing Then Return 0
                Return cm.Count
            End Get
        End Property

        Public Property Row As Integer
            Get
                If cm Is Nothing OrElse cm.Count = 0 Then Return 0
                Return Math.Max(cm.Position, 0)
            End Get
            Set(ByVal value As Integer)
                If cm Is Nothing OrElse value < 0 OrElse value >= cm.Count Then Exit Property
                If cm.Position <> value Then
                    cm.Position = value
                Else
                    SyncCurrentCell()
                End If
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return iCol
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= Columns.Count Then Exit Property
                iCol = value
                SyncCurrentCell()
            End Set
        End Property

        Public Sub SetActiveCell(ByVal row As Integer, ByVal col As Integer)
            If col >= 0 AndAlso col < Columns.Count Then iCol = col
            Me.Row = row
            SyncCurrentCell()
        End Sub

        Private Sub Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Try
                Dim s As ShownRow = ShownRowAt(e.RowIndex)
                If s Is Nothing OrElse e.ColumnIndex >= Columns.Count Then Exit Sub
                If s.IsGroup Then
                    ' The header text stands in the first shown column (RowPostPaint draws it across the row).
                    If e.ColumnIndex = FirstVisibleColumn() Then e.Value = s.Text
                    Exit Sub
                End If
                Dim col As C1DataColumn = Columns(e.ColumnIndex)
                Dim v As Object = GetValue(s.DataIndex, col)
                If TypeOf InnerGrid.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                    Dim b As Boolean
                    If v Is Nothing OrElse TypeOf v Is DBNull OrElse Not Boolean.TryParse(Convert.ToString(v), b) Then
                        Try
                            b = Convert.ToBoolean(v)
                        Catch ex As Exception
                            b = False
                        End Try
                    End If
                    e.Value = b
                Else
                    e.Value = If(TypeOf v Is DBNull, Nothing, v)
                End If
            Catch ex As Exception
                e.Value = Nothing
            End Try
        End Sub

        ''' <summary>The editor of the cell being edited (Nothing when no text is being edited).</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return InnerGrid.EditingControl
            End Get
        End Property

        Private bBeforeRaised As Boolean
        Private bCellWritten As Boolean

        Private Sub Grid_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs)
            If Not InnerGrid.IsCurrentCellInEditMode OrElse Not InnerGrid.IsCurrentCellDirty Then Exit Sub
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing OrElse s.IsGroup Then Exit Sub
            ' Raised while the editor still holds the typed text, so the owner can read or change it.
            Dim args As New BeforeColUpdateEventArgs(e.ColumnIndex, GetValue(s.DataIndex, Columns(e.ColumnIndex)))
            bCellWritten = False
            RaiseEvent BeforeColUpdate(Me, args)
            bBeforeRaised = True
            If args.Cancel Then
                bBeforeRaised = False
                InnerGrid.CancelEdit()
            End If
        End Sub

        Private Sub Grid_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing OrElse s.IsGroup Then Exit Sub
            Dim col As C1DataColumn = Columns(e.ColumnIndex)
            If Not bBeforeRaised Then
                Dim args As New BeforeColUpdateEventArgs(e.ColumnIndex, GetValue(s.DataIndex, col))
                bCellWritten = False
                RaiseEvent BeforeColUpdate(Me, args)
                If args.Cancel Then
                    InnerGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)
                    Exit Sub
                End If
            End If
            bBeforeRaised = False
            ' What the owner's BeforeColUpdate left is stored: the value it wrote into the cell, else the editor's text.
            Dim v As Object = If(bCellWritten, GetValue(s.DataIndex, col), If(Editor Is Nothing, e.Value, Editor.Text))
            If TypeOf v Is Boolean AndAlso col.DataType IsNot GetType(Boolean) AndAlso col.DataType IsNot GetType(String) Then v = If(CBool(v), 1, 0)
            SetValue(s.DataIndex, col, v)
            RaiseEvent AfterColUpdate(Me, New ColEventArgs(e.ColumnIndex))
        End Sub

        Private Sub Grid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            Dim dc As C1DisplayColumn = oSplit.DisplayColumns(e.ColumnIndex)
            If Not AllowUpdate OrElse s Is Nothing OrElse s.IsGroup OrElse dc.Locked OrElse dc.Style.Locked Then e.Cancel = True
        End Sub

        Private Sub Grid_DirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            If InnerGrid.IsCurrentCellDirty AndAlso TypeOf InnerGrid.CurrentCell Is DataGridViewCheckBoxCell Then
                InnerGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
                InnerGrid.EndEdit()
            End If
        End Sub

        Private Sub Grid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If bSync OrElse InnerGrid.CurrentCell Is Nothing Then Exit Sub
            Dim s As ShownRow = ShownRowAt(InnerGrid.CurrentCell.RowIndex)
            If s Is Nothing OrElse s.IsGroup Then Exit Sub
            Dim bChanged As Boolean = (iCol <> InnerGrid.CurrentCell.ColumnIndex) OrElse (cm IsNot Nothing AndAlso cm.Position <> s.DataIndex)
            Dim iOldCol As Integer = iCol
            iCol = InnerGrid.CurrentCell.ColumnIndex
            If cm IsNot Nothing AndAlso cm.Position <> s.DataIndex Then
                bSync = True
                Try
                    cm.Position = s.DataIndex
                Finally
                    bSync = False
                End Try
            End If
            If bChanged Then
                Dim iOldRow As Integer = iLastRow
                iLastRow = Row
                RaiseEvent RowColChange(Me, New RowColChangeEventArgs(iOldRow, iOldCol))
            End If
        End Sub

#End Region

#Region "Look"

        Friend Sub RefreshHeaders()
            For Each dc As C1DisplayColumn In oSplit.DisplayColumns.Items
                If dc.GridColumn IsNot Nothing Then dc.GridColumn.HeaderText = dc.DataColumn.Caption
            Next
            RefreshGroupArea()
        End Sub

        Friend Sub ApplyReadOnly()
            InnerGrid.Invalidate()
        End Sub

        Friend Sub RefreshLayout()
            Dim last As DataGridViewColumn = InnerGrid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).LastOrDefault()
            For Each gc As DataGridViewColumn In InnerGrid.Columns
                Dim mode As DataGridViewAutoSizeColumnMode = If(ExtendRightColumn AndAlso gc Is last, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
                If gc.AutoSizeMode <> mode Then gc.AutoSizeMode = mode
            Next
            InnerGrid.CellBorderStyle = If(RowDivider.Style = LineStyleEnum.None, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.Single)
            LayoutFilterBoxes()
        End Sub

        Private bExtendRight As Boolean
        Public Property ExtendRightColumn As Boolean
            Get
                Return bExtendRight
            End Get
            Set(ByVal value As Boolean)
                bExtendRight = value
                RefreshLayout()
            End Set
        End Property

        Public Property AllowColMove As Boolean
            Get
                Return InnerGrid.AllowUserToOrderColumns
            End Get
            Set(ByVal value As Boolean)
                InnerGrid.AllowUserToOrderColumns = value
            End Set
        End Property

        Public Property RecordSelectors As Boolean
            Get
                Return InnerGrid.RowHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                InnerGrid.RowHeadersVisible = value
            End Set
        End Property

        Public Property RecordSelectorWidth As Integer
            Get
                Return InnerGrid.RowHeadersWidth
            End Get
            Set(ByVal value As Integer)
                InnerGrid.RowHeadersWidth = Math.Max(value, 4)
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return InnerGrid.RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                If value < 2 OrElse value = InnerGrid.RowTemplate.Height Then Exit Property
                InnerGrid.RowTemplate.Height = value
                Dim n As Integer = InnerGrid.RowCount
                bSync = True
                Try
                    InnerGrid.RowCount = 0
                    InnerGrid.RowCount = n
                Finally
                    bSync = False
                End Try
                SyncCurrentCell()
            End Set
        End Property

        Private eMarquee As MarqueeEnum = MarqueeEnum.DottedCellBorder
        Public Property MarqueeStyle As MarqueeEnum
            Get
                Return eMarquee
            End Get
            Set(ByVal value As MarqueeEnum)
                eMarquee = value
                InnerGrid.SelectionMode = If(value = MarqueeEnum.HighlightRow OrElse value = MarqueeEnum.HighlightRowRaiseCell, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Private iCaptionHeight As Integer = 18
        Public Property CaptionHeight As Integer
            Get
                Return iCaptionHeight
            End Get
            Set(ByVal value As Integer)
                iCaptionHeight = value
                lblCaption.Height = value
                lblCaption.Visible = value > 0 AndAlso lblCaption.Text <> ""
            End Set
        End Property

        Public Property Caption As String
            Get
                Return lblCaption.Text
            End Get
            Set(ByVal value As String)
                lblCaption.Text = value
                lblCaption.Height = iCaptionHeight
                lblCaption.Visible = iCaptionHeight > 0 AndAlso value <> ""
            End Set
        End Property

        Private sGroupByCaption As String = ""
        Public Property GroupByCaption As String
            Get
                Return sGroupByCaption
            End Get
            Set(ByVal value As String)
                sGroupByCaption = value
                RefreshGroupArea()
            End Set
        End Property

        Public Property GroupByAreaVisible As Boolean
            Get
                Return pnlGroup.Visible
            End Get
            Set(ByVal value As Boolean)
                pnlGroup.Visible = value
            End Set
        End Property

        Private eDataView As DataViewEnum = DataViewEnum.Normal
        Public Property DataView As DataViewEnum
            Get
                Return eDataView
            End Get
            Set(ByVal value As DataViewEnum)
                eDataView = value
                RebuildView()
            End Set
        End Property

        Public Overrides Property AllowDrop As Boolean
            Get
                Return MyBase.AllowDrop
            End Get
            Set(ByVal value As Boolean)
                MyBase.AllowDrop = value
                InnerGrid.AllowDrop = value
            End Set
        End Property

        Public Shadows ReadOnly Property Focused As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property

        Public Shadows Function Focus() As Boolean
            Return InnerGrid.Focus()
        End Function

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not InnerGrid.Focused Then InnerGrid.Focus()
        End Sub

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing OrElse s.IsGroup OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= oSplit.DisplayColumns.Count Then Exit Sub
            Dim dc As C1DisplayColumn = oSplit.DisplayColumns(e.ColumnIndex)
            Dim st As Style = Styles("Normal")
            If st.Font IsNot Nothing Then e.CellStyle.Font = st.Font
            ApplyStyle(e.CellStyle, dc.Style)
            Select Case dc.Style.HorizontalAlignment
                Case AlignHorzEnum.Near : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case AlignHorzEnum.Center : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case AlignHorzEnum.Far : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            If AlternatingRows AndAlso s.DataIndex Mod 2 = 1 Then ApplyStyle(e.CellStyle, EvenRowStyle)
            If FetchRowStyles Then
                Dim rs As New Style
                ' This is raised from CellFormatting, so it fires once for each cell formatted and
                ' a handler runs again for every column of a row, whereas True DBGrid raises
                ' FetchRowStyle per row.
                RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(s.DataIndex, rs))
                ApplyStyle(e.CellStyle, rs)
            End If
            If eMarquee = MarqueeEnum.HighlightRow OrElse eMarquee = MarqueeEnum.HighlightRowRaiseCell Then
                e.CellStyle.SelectionBackColor = If(HighLightRowStyle.BackColor.IsEmpty, SystemColors.Highlight, HighLightRowStyle.BackColor)
                e.CellStyle.SelectionForeColor = If(HighLightRowStyle.ForeColor.IsEmpty, SystemColors.HighlightText, HighLightRowStyle.ForeColor)
            Else
                ' The current cell keeps its row's colours; the marquee is the focus frame.
                e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
                e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
            End If
        End Sub

        Private Shared Sub ApplyStyle(ByVal cs As DataGridViewCellStyle, ByVal st As Style)
            If Not st.BackColor.IsEmpty Then cs.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then cs.ForeColor = st.ForeColor
            If st.Font IsNot Nothing Then cs.Font = st.Font
        End Sub

        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If e.ColumnIndex < 0 OrElse e.ColumnIndex >= oSplit.DisplayColumns.Count Then Exit Sub
            Dim dc As C1DisplayColumn = oSplit.DisplayColumns(e.ColumnIndex)
            If e.RowIndex < 0 Then
                ' Header: the heading image (sort arrow) left of the text.
                If dc.HeadingStyle.ForegroundImage IsNot Nothing Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                    Dim img As Image = dc.HeadingStyle.ForegroundImage
                    Dim h As Integer = Math.Min(img.Height, e.CellBounds.Height - 4)
                    e.Graphics.DrawImage(img, e.CellBounds.Right - h - 4, e.CellBounds.Top + (e.CellBounds.Height - h) \ 2, h, h)
                    e.Handled = True
                End If
                Exit Sub
            End If
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing Then Exit Sub
            If s.IsGroup Then
                Dim back As Color = If(s.Column.GroupHeaderStyle.BackColor.IsEmpty, SystemColors.ControlLight, s.Column.GroupHeaderStyle.BackColor)
                Using b As New SolidBrush(back)
                    e.Graphics.FillRectangle(b, e.CellBounds)
                End Using
                e.Handled = True
                Exit Sub
            End If
            If dc.OwnerDraw Then
                Dim st As New Style With {.BackColor = e.CellStyle.BackColor, .ForeColor = e.CellStyle.ForeColor, .Font = e.CellStyle.Font}
                Dim args As New OwnerDrawCellEventArgs(s.DataIndex, e.ColumnIndex, Convert.ToString(e.FormattedValue), e.CellBounds, e.Graphics, st)
                RaiseEvent OwnerDrawCell(Me, args)
                If args.Handled Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
                    e.Handled = True
                End If
            End If
        End Sub

        Private Sub Grid_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs)
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing OrElse Not s.IsGroup Then Exit Sub
            Dim r As Rectangle = e.RowBounds
            Dim x As Integer = r.Left + If(InnerGrid.RowHeadersVisible, InnerGrid.RowHeadersWidth, 0) - InnerGrid.HorizontalScrollingOffset + 4 + s.Level * 14
            Dim fore As Color = If(s.Column.GroupHeaderStyle.ForeColor.IsEmpty, SystemColors.ControlText, s.Column.GroupHeaderStyle.ForeColor)
            Dim sMark As String = If(oCollapsed.Contains(s.Key), "+ ", "- ")
            Using f As New Font(InnerGrid.Font, FontStyle.Bold), b As New SolidBrush(fore)
                e.Graphics.DrawString(sMark & s.Text, f, b, x, r.Top + 2)
            End Using
        End Sub

        Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Dim s As ShownRow = ShownRowAt(e.RowIndex)
            If s Is Nothing OrElse Not s.IsGroup Then Exit Sub
            ' A click on a group header folds or opens the group.
            If Not oCollapsed.Remove(s.Key) Then oCollapsed.Add(s.Key)
            RebuildView()
        End Sub

        Private Sub RefreshGroupArea()
            pnlGroup.Controls.Clear()
            If GroupedColumns Is Nothing OrElse GroupedColumns.Count = 0 Then
                pnlGroup.Controls.Add(New Label With {.Text = sGroupByCaption, .AutoSize = True, .ForeColor = SystemColors.ControlLightLight, .Margin = New Padding(4, 6, 4, 4)})
                Exit Sub
            End If
            For Each c As C1DataColumn In GroupedColumns.Items
                Dim lbl As New Label With {.Text = c.Caption, .AutoSize = True, .BorderStyle = BorderStyle.FixedSingle, .BackColor = SystemColors.Control, .Margin = New Padding(4, 3, 4, 3), .Padding = New Padding(2), .Tag = c}
                ' A double click on a grouped column takes it out of the grouping.
                AddHandler lbl.DoubleClick, Sub(s, e) GroupedColumns.Remove(CType(CType(s, Label).Tag, C1DataColumn))
                pnlGroup.Controls.Add(lbl)
            Next
        End Sub

#End Region

#Region "Header clicks, drag to group, scroll tips"

        Private Sub Grid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim col As C1DataColumn = Columns(e.ColumnIndex)
            If AllowColSelect Then
                If (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) = Keys.None Then SelectedCols.Items.Clear()
                If Not SelectedCols.Items.Contains(col) Then SelectedCols.Items.Add(col)
            End If
            RaiseEvent HeadClick(Me, New ColEventArgs(e.ColumnIndex))
            If AllowSort AndAlso cm IsNot Nothing AndAlso TypeOf cm.List Is IBindingList Then
                Dim bl As IBindingList = CType(cm.List, IBindingList)
                If bl.SupportsSorting Then
                    Dim pd As PropertyDescriptor = cm.GetItemProperties().Find(col.DataField, True)
                    Dim dir As ListSortDirection = ListSortDirection.Ascending
                    If bl.IsSorted AndAlso bl.SortProperty IsNot Nothing AndAlso bl.SortProperty.Name = pd.Name AndAlso bl.SortDirection = ListSortDirection.Ascending Then dir = ListSortDirection.Descending
                    bl.ApplySort(pd, dir)
                    RaiseEvent AfterSort(Me, New FilterEventArgs)
                End If
            End If
        End Sub

        Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim hit As DataGridView.HitTestInfo = InnerGrid.HitTest(e.X, e.Y)
            iDragCol = If(hit.Type = DataGridViewHitTestType.ColumnHeader AndAlso e.Button = MouseButtons.Left, hit.ColumnIndex, -1)
            oDragStart = e.Location
            OnMouseDown(Translate(e))
        End Sub

        Private Sub Grid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            OnMouseMove(Translate(e))
            If iDragCol >= 0 AndAlso e.Button = MouseButtons.Left AndAlso GroupByAreaVisible AndAlso Not AllowColMove AndAlso
               (Math.Abs(e.X - oDragStart.X) > 6 OrElse Math.Abs(e.Y - oDragStart.Y) > 6) Then
                Dim col As C1DataColumn = Columns(iDragCol)
                iDragCol = -1
                InnerGrid.DoDragDrop(col, DragDropEffects.Move)
            End If
        End Sub

        Private Sub Group_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
            If e.Data.GetDataPresent(GetType(C1DataColumn)) Then e.Effect = DragDropEffects.Move
        End Sub

        Private Sub Group_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
            Dim col As C1DataColumn = TryCast(e.Data.GetData(GetType(C1DataColumn)), C1DataColumn)
            If col IsNot Nothing Then GroupedColumns.Add(col)
        End Sub

        Private Function Translate(ByVal e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + InnerGrid.Left, e.Y + InnerGrid.Top, e.Delta)
        End Function

        Private Sub Grid_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            LayoutFilterBoxes()
            If Not ScrollTips OrElse cm Is Nothing OrElse cm.Count = 0 Then Exit Sub
            Dim iRow As Integer = 0
            Dim s As ShownRow = ShownRowAt(Math.Max(InnerGrid.FirstDisplayedScrollingRowIndex, 0))
            If s IsNot Nothing Then iRow = s.DataIndex
            Dim iC As Integer = Math.Max(InnerGrid.FirstDisplayedScrollingColumnIndex, 0)
            Dim bar As ScrollBarEnum = If(e.ScrollOrientation = ScrollOrientation.VerticalScroll, ScrollBarEnum.Vertical, ScrollBarEnum.Horizontal)
            Dim args As New FetchScrollTipsEventArgs(bar, iC, iRow)
            RaiseEvent FetchScrollTips(Me, args)
            If args.ScrollTip <> "" Then
                Dim pt As Point = If(bar = ScrollBarEnum.Vertical, New Point(Width - 180, InnerGrid.Top + 20), New Point(20, Height - 40))
                oTip.ForeColor = If(args.TipStyle.ForeColor.IsEmpty, SystemColors.InfoText, args.TipStyle.ForeColor)
                oTip.Show(args.ScrollTip, Me, pt, 1500)
            End If
        End Sub

        Private Sub Grid_LayoutChanged(ByVal sender As Object, ByVal e As EventArgs)
            LayoutFilterBoxes()
        End Sub

        Public Function CellContaining(ByVal x As Integer, ByVal y As Integer, ByRef rowAt As Integer, ByRef colAt As Integer) As Boolean
            Dim hit As DataGridView.HitTestInfo = InnerGrid.HitTest(x - InnerGrid.Left, y - InnerGrid.Top)
            If hit.Type <> DataGridViewHitTestType.Cell Then Return False
            Dim s As ShownRow = ShownRowAt(hit.RowIndex)
            If s Is Nothing OrElse s.IsGroup Then Return False
            rowAt = s.DataIndex
            colAt = hit.ColumnIndex
            Return True
        End Function

        Public Function ColContaining(ByVal x As Integer) As Integer
            Dim xi As Integer = x - InnerGrid.Left
            For Each gc As DataGridViewColumn In InnerGrid.Columns
                If gc.Visible Then
                    Dim r As Rectangle = InnerGrid.GetColumnDisplayRectangle(gc.Index, False)
                    If r.Width > 0 AndAlso xi >= r.Left AndAlso xi < r.Right Then Return gc.Index
                End If
            Next
            Return -1
        End Function

        Public Function RowContaining(ByVal y As Integer) As Integer
            Dim yi As Integer = y - InnerGrid.Top
            If InnerGrid.RowCount = 0 OrElse yi < InnerGrid.ColumnHeadersHeight Then Return -1
            Dim first As Integer = Math.Max(InnerGrid.FirstDisplayedScrollingRowIndex, 0)
            For i As Integer = first To InnerGrid.RowCount - 1
                Dim r As Rectangle = InnerGrid.GetRowDisplayRectangle(i, False)
                If r.Height = 0 Then Exit For
                If yi >= r.Top AndAlso yi < r.Bottom Then
                    Dim s As ShownRow = ShownRowAt(i)
                    Return If(s Is Nothing OrElse s.IsGroup, -1, s.DataIndex)
                End If
            Next
            Return -1
        End Function

        ''' <summary>Top of a row of the list, in the grid's coordinates.</summary>
        Public Function RowTop(ByVal row As Integer) As Integer
            Dim iShown As Integer = ShownIndexOf(row)
            If iShown < 0 Then Return InnerGrid.Top + InnerGrid.ColumnHeadersHeight
            Dim r As Rectangle = InnerGrid.GetRowDisplayRectangle(iShown, False)
            If r.Height > 0 Then Return InnerGrid.Top + r.Top
            Return InnerGrid.Top + InnerGrid.ColumnHeadersHeight + (iShown - Math.Max(InnerGrid.FirstDisplayedScrollingRowIndex, 0)) * RowHeight
        End Function

#End Region

#Region "Filter bar"

        Public Property FilterBar As Boolean
            Get
                Return pnlFilter.Visible
            End Get
            Set(ByVal value As Boolean)
                pnlFilter.Visible = value
                LayoutFilterBoxes()
            End Set
        End Property

        Private Sub BuildFilterBoxes()
            For Each tb As TextBox In oFilterBoxes
                pnlFilter.Controls.Remove(tb)
                tb.Dispose()
            Next
            oFilterBoxes.Clear()
            For i As Integer = 0 To Columns.Count - 1
                Dim col As C1DataColumn = Columns(i)
                Dim tb As New TextBox With {.BorderStyle = BorderStyle.FixedSingle, .Tag = col, .Text = col.FilterText}
                AddHandler tb.TextChanged, Sub(s, e) CType(CType(s, TextBox).Tag, C1DataColumn).FilterText = CType(s, TextBox).Text
                AddHandler tb.KeyDown, Sub(s, e) OnKeyDown(e)
                oFilterBoxes.Add(tb)
                pnlFilter.Controls.Add(tb)
            Next
        End Sub

        Private Sub LayoutFilterBoxes()
            If Not pnlFilter.Visible Then Exit Sub
            For i As Integer = 0 To oFilterBoxes.Count - 1
                Dim tb As TextBox = oFilterBoxes(i)
                Dim r As Rectangle = If(i < InnerGrid.Columns.Count AndAlso InnerGrid.Columns(i).Visible, InnerGrid.GetColumnDisplayRectangle(i, False), Rectangle.Empty)
                tb.Visible = r.Width > 0
                If r.Width > 0 Then tb.SetBounds(r.Left, 0, r.Width, pnlFilter.Height)
            Next
        End Sub

        Friend Sub OnFilterTextChanged(ByVal col As C1DataColumn)
            Dim i As Integer = Columns.IndexOf(col)
            If i >= 0 AndAlso i < oFilterBoxes.Count AndAlso oFilterBoxes(i).Text <> col.FilterText Then oFilterBoxes(i).Text = col.FilterText
            If AllowFilter AndAlso cm IsNot Nothing AndAlso TypeOf cm.List Is DataView Then
                ' The grid filters by itself: every column whose text is not empty must contain it.
                Dim sb As New System.Text.StringBuilder
                For Each c As C1DataColumn In Columns
                    If c.FilterText <> "" Then
                        If sb.Length > 0 Then sb.Append(" AND ")
                        sb.Append("Convert([" & c.DataField.Replace("]", "\]") & "], 'System.String') LIKE '*" & EscapeLike(c.FilterText) & "*'")
                    End If
                Next
                CType(cm.List, DataView).RowFilter = sb.ToString()
            End If
            RaiseEvent FilterChange(Me, EventArgs.Empty)
        End Sub

        Private Shared Function EscapeLike(ByVal s As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch As Char In s
                Select Case ch
                    Case "*"c, "%"c, "["c, "]"c : sb.Append("[" & ch & "]")
                    Case "'"c : sb.Append("''")
                    Case Else : sb.Append(ch)
                End Select
            Next
            Return sb.ToString()
        End Function

#End Region

#Region "Export"

        Private Function ExportColumns() As List(Of Integer)
            Dim l As New List(Of Integer)
            For Each gc As DataGridViewColumn In InnerGrid.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex)
                If gc.Visible Then l.Add(gc.Index)
            Next
            Return l
        End Function

        Private Function ExportRows(ByVal eRows As RowSelectorEnum) As List(Of Integer)
            If eRows = RowSelectorEnum.SelectedRows Then Return SelectedDataRows()
            Dim l As New List(Of Integer)
            For i As Integer = 0 To RowCount - 1
                l.Add(i)
            Next
            Return l
        End Function

        Friend Function PreferredWidth(ByVal dc As C1DisplayColumn) As Integer
            Dim f As Font = If(Styles("Normal").Font, Font)
            Dim w As Integer = TextRenderer.MeasureText(dc.DataColumn.Caption, InnerGrid.ColumnHeadersDefaultCellStyle.Font).Width + 12
            If dc.GridColumn IsNot Nothing AndAlso TypeOf dc.GridColumn Is DataGridViewCheckBoxColumn Then Return Math.Max(w, 24)
            Dim iCol As Integer = Columns.IndexOf(dc.DataColumn)
            For i As Integer = 0 To Math.Min(RowCount, 500) - 1
                w = Math.Max(w, TextRenderer.MeasureText(CellText(i, iCol), f).Width + 8)
            Next
            Return Math.Min(w, 400)
        End Function

        Private Function CellText(ByVal iRow As Integer, ByVal iCol As Integer) As String
            Dim v As Object = GetValue(iRow, Columns(iCol))
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return Convert.ToString(v)
        End Function

        ''' <summary>Writes the visible columns (captions first) and the rows as text, one row a line.</summary>
        Public Sub ExportToDelimitedFile(ByVal fileName As String, Optional ByVal rows As RowSelectorEnum = RowSelectorEnum.AllRows, Optional ByVal delimiter As String = vbTab)
            Dim cols As List(Of Integer) = ExportColumns()
            Using w As New IO.StreamWriter(fileName, False, New System.Text.UTF8Encoding(True))
                w.WriteLine(String.Join(delimiter, cols.Select(Function(c) Columns(c).Caption)))
                For Each r As Integer In ExportRows(rows)
                    w.WriteLine(String.Join(delimiter, cols.Select(Function(c) CellText(r, c).Replace(delimiter, " ").Replace(vbCr, " ").Replace(vbLf, " "))))
                Next
            End Using
        End Sub

        ''' <summary>Writes the rows as tab-delimited text, which Excel opens.</summary>
        Public Sub ExportToExcel(ByVal fileName As String)
            ' This writes tab-delimited text under the given file name, not an Excel workbook as
            ' True DBGrid's ExportToExcel does, and it always exports all rows.
            ExportToDelimitedFile(fileName, RowSelectorEnum.AllRows, vbTab)
        End Sub

#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshLayout()
        End Sub

    End Class

End Namespace
