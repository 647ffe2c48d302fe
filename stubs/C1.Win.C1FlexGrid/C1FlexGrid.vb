' Stand-in for ComponentOne's C1.Win.C1FlexGrid.C1FlexGrid, built on DataGridView, for the TELROVAN control; only the members the control calls.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    ''' <summary>What Enter or Tab does. None leaves the key to the DataGridView.</summary>
    Public Enum KeyActionEnum
        None
        MoveAcross
    End Enum

    ''' <summary>The cell of an AfterEdit event, in grid terms (row 0 is the heading row).</summary>
    Public Class RowColEventArgs
        Inherits EventArgs
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row() As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    ''' <summary>A column's style; only the cell background.</summary>
    Public Class CellStyle
        Private ReadOnly _col As Column

        Friend Sub New(ByVal col As Column)
            _col = col
        End Sub

        Public Property BackColor() As Color
            Get
                Return _col.Back
            End Get
            Set(ByVal value As Color)
                _col.Back = value
                If _col.View IsNot Nothing Then
                    _col.View.DefaultCellStyle.BackColor = value
                    ' Mono's grid does not repaint on its own when a column's colour changes.
                    If _col.View.DataGridView IsNot Nothing Then _col.View.DataGridView.Invalidate()
                End If
            End Set
        End Property
    End Class

    ''' <summary>One grid column: editing, background, drop-down list, data type and width.</summary>
    Public Class Column
        Private ReadOnly _owner As C1FlexGrid
        Private ReadOnly _style As CellStyle
        Private _allowEditing As Boolean = True
        Private _comboList As String = ""
        Friend DataType As Type
        Friend Width As Integer
        Friend Back As Color = Color.Empty
        Friend View As DataGridViewColumn

        Friend Sub New(ByVal owner As C1FlexGrid, ByVal width As Integer)
            _owner = owner
            _style = New CellStyle(Me)
            Me.Width = width
        End Sub

        Public Property AllowEditing() As Boolean
            Get
                Return _allowEditing
            End Get
            Set(ByVal value As Boolean)
                _allowEditing = value
                If View IsNot Nothing Then View.ReadOnly = Not value OrElse IsCheck
            End Set
        End Property

        Public ReadOnly Property StyleNew() As CellStyle
            Get
                Return _style
            End Get
        End Property

        ''' <summary>"A|B|": the cells show and edit as a drop-down list of A and B.</summary>
        Public Property ComboList() As String
            Get
                Return _comboList
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If value = _comboList Then Return
                _comboList = value
                _owner.RebuildView()
            End Set
        End Property

        ' Check boxes are toggled by the grid itself (see Toggle), so their view column stays read-only.
        Friend ReadOnly Property IsCheck() As Boolean
            Get
                Return DataType Is GetType(Boolean)
            End Get
        End Property

        Friend Function MakeView(ByVal caption As Object) As DataGridViewColumn
            Dim items As New List(Of String)
            For Each s As String In _comboList.Split("|"c)
                If s <> "" Then items.Add(s)
            Next
            If IsCheck Then
                View = New DataGridViewCheckBoxColumn()
            ElseIf items.Count > 0 Then
                Dim cb As New DataGridViewComboBoxColumn()
                cb.Items.AddRange(items.ToArray())
                cb.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                View = cb
            Else
                View = New DataGridViewTextBoxColumn()
            End If
            View.SortMode = DataGridViewColumnSortMode.NotSortable
            View.Width = Width
            View.ReadOnly = Not _allowEditing OrElse IsCheck
            If Not Back.IsEmpty Then View.DefaultCellStyle.BackColor = Back
            If caption IsNot Nothing Then View.HeaderText = caption.ToString()
            Return View
        End Function
    End Class

    Public Class RowCollection
        Private ReadOnly _owner As C1FlexGrid

        Friend Sub New(ByVal owner As C1FlexGrid)
            _owner = owner
        End Sub

        ''' <summary>Rows including the heading row 0.</summary>
        Public Property Count() As Integer
            Get
                Return _owner.Data.Count
            End Get
            Set(ByVal value As Integer)
                _owner.SetRowCount(value)
            End Set
        End Property

        ''' <summary>Row height in pixels.</summary>
        Public Property DefaultSize() As Integer
            Get
                Return _owner.View.RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                _owner.SetRowHeight(value)
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly _owner As C1FlexGrid

        Friend Sub New(ByVal owner As C1FlexGrid)
            _owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _owner.ColList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return _owner.ColList(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The grid. Values live in Data (one array per grid row, row 0 the headings); the inner
    ''' DataGridView runs in virtual mode over it, so GetData and SetData cost no relayout.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)

        Friend ReadOnly View As GridView
        Friend ReadOnly ColList As New List(Of Column)
        Friend Data As New List(Of Object())
        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private _defaultWidth As Integer = 100
        Private _columnInfo As String = ""
        Private _styleInfo As String = ""
        Private _dataSource As Object
        Private _row As Integer = -1
        Private _col As Integer = -1
        Private _pinned As Boolean      ' during AfterEdit: Row/Col stay on the edited cell
        Private _moved As Boolean       ' Row or Col was set by code during AfterEdit
        Private _pendRow As Integer = -1
        Private _pendCol As Integer
        Private _quiet As Boolean
        Private _leaving As Boolean
        Private _moveLater As Boolean
        Friend PaintPending As Boolean
        Private _keyEnter As KeyActionEnum
        Private _keyTab As KeyActionEnum

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            View = New GridView(Me)
            View.Dock = DockStyle.Fill
            View.VirtualMode = True
            View.AllowUserToAddRows = False
            View.AllowUserToDeleteRows = False
            View.AllowUserToResizeRows = False
            View.RowHeadersVisible = False
            View.MultiSelect = False
            View.SelectionMode = DataGridViewSelectionMode.CellSelect
            View.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            View.RowTemplate.Height = 20
            ' Its own BindingContext: under Mono a late first one (made when a drop-down cell
            ' starts editing) would end that edit at once.
            View.BindingContext = New BindingContext()
            AddHandler View.CellValueNeeded, AddressOf View_CellValueNeeded
            AddHandler View.CellValuePushed, AddressOf View_CellValuePushed
            AddHandler View.EditingControlShowing, AddressOf View_EditingControlShowing
            AddHandler View.CurrentCellChanged, AddressOf View_CurrentCellChanged
            AddHandler View.CellClick, AddressOf View_CellClick
            AddHandler View.DataError, AddressOf View_DataError
            Controls.Add(View)
            SetColCount(10)
            SetRowCount(50)
            RebuildView()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public Property KeyActionEnter() As KeyActionEnum
            Get
                Return _keyEnter
            End Get
            Set(ByVal value As KeyActionEnum)
                _keyEnter = value
            End Set
        End Property

        Public Property KeyActionTab() As KeyActionEnum
            Get
                Return _keyTab
            End Get
            Set(ByVal value As KeyActionEnum)
                _keyTab = value
            End Set
        End Property

        ''' <summary>Accepted and kept; the styles are not applied.</summary>
        Public Property StyleInfo() As String
            Get
                Return _styleInfo
            End Get
            Set(ByVal value As String)
                _styleInfo = value
            End Set
        End Property

        ''' <summary>
        ''' "count,_,_,_,_,defaultWidth,Columns:i{Width:w;AllowEditing:False;DataType:System.Boolean;...}" &amp; vbTab ...
        ''' Only the count, the default width and each column's Width, AllowEditing and DataType are read.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Return _columnInfo
            End Get
            Set(ByVal value As String)
                _columnInfo = value
                Dim p As Integer = value.IndexOf("Columns:")
                Dim head() As String = If(p >= 0, value.Substring(0, p), value).Split(","c)
                If head.Length > 5 AndAlso IsNumeric(head(5)) Then _defaultWidth = CInt(head(5))
                ColList.Clear()
                SetColCount(CInt(head(0)))
                If p >= 0 Then
                    For Each part As String In value.Substring(p + 8).Split(ControlChars.Tab)
                        Dim b As Integer = part.IndexOf("{"c)
                        If b < 1 OrElse Not IsNumeric(part.Substring(0, b)) Then Continue For
                        Dim i As Integer = CInt(part.Substring(0, b))
                        If i >= ColList.Count Then Continue For
                        For Each kv As String In part.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                            Dim k As Integer = kv.IndexOf(":"c)
                            If k < 0 Then Continue For
                            Dim v As String = kv.Substring(k + 1)
                            Select Case kv.Substring(0, k)
                                Case "Width" : ColList(i).Width = CInt(v)
                                Case "AllowEditing" : ColList(i).AllowEditing = CBool(v)
                                Case "DataType" : ColList(i).DataType = Type.GetType(v)
                            End Select
                        Next
                    Next
                End If
                RebuildView()
            End Set
        End Property

        ''' <summary>A DataView: its column names become row 0, its records rows 1..n.</summary>
        Public Property DataSource() As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                Dim dv As DataView = TryCast(value, DataView)
                If dv Is Nothing Then Return
                Dim n As Integer = dv.Table.Columns.Count
                ColList.Clear()
                Data = New List(Of Object())
                Dim head(n - 1) As Object
                For j As Integer = 0 To n - 1
                    ColList.Add(New Column(Me, _defaultWidth))
                    head(j) = dv.Table.Columns(j).ColumnName
                Next
                Data.Add(head)
                For Each drv As DataRowView In dv
                    Dim a(n - 1) As Object
                    For j As Integer = 0 To n - 1
                        a(j) = drv(j)
                    Next
                    Data.Add(a)
                Next
                RebuildView()
            End Set
        End Property

        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            Return Data(row)(col)
        End Function

        Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            SetData(row, col, value, True)
        End Sub

        ''' <summary>With coerce, a value that does not convert to the column's DataType leaves the cell as it was.</summary>
        Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object, ByVal coerce As Boolean)
            Dim a() As Object = Data(row)
            If col < 0 OrElse col >= a.Length Then Throw New ArgumentOutOfRangeException("col")
            If row = 0 Then
                a(col) = value
                View.Columns(col).HeaderText = If(value Is Nothing, "", value.ToString())
                Return
            End If
            Dim t As Type = ColList(col).DataType
            If coerce AndAlso t IsNot Nothing AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                Try
                    If t Is GetType(Boolean) AndAlso TypeOf value Is String Then
                        value = Boolean.Parse(CStr(value).Trim())
                    Else
                        value = Convert.ChangeType(value, t)
                    End If
                Catch ex As Exception
                    Return
                End Try
            End If
            a(col) = value
            If Not PaintPending Then
                PaintPending = True
                View.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Prints the captions and the rows on the default printer, over as many pages as
        ''' they take; each page has docName as its heading and the captions above its rows.
        ''' </summary>
        Public Sub PrintGrid(ByVal docName As String)
            Dim doc As New System.Drawing.Printing.PrintDocument()
            Dim nextRow As Integer = 1
            doc.DocumentName = docName
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                    ' MarginBounds is in hundredths of an inch; Mono's printer graphics draw in points.
                    Dim k As Single = If(Type.GetType("Mono.Runtime") Is Nothing, 1.0F, 0.72F)
                    Dim m As New RectangleF(e.MarginBounds.X * k, e.MarginBounds.Y * k, e.MarginBounds.Width * k, e.MarginBounds.Height * k)
                    ' Each column as wide as its widest text and a gap; the font shrinks until all columns fit across.
                    Dim widths(ColList.Count - 1) As Single
                    Dim measure = Sub(f As Font)
                                      Array.Clear(widths, 0, widths.Length)
                                      For Each a As Object() In Data
                                          For c As Integer = 0 To ColList.Count - 1
                                              widths(c) = Math.Max(widths(c), e.Graphics.MeasureString(If(a(c) Is Nothing, "", a(c).ToString()), f).Width + f.Size)
                                          Next
                                      Next
                                  End Sub
                    Dim size As Single = 6
                    Do
                        Using f As New Font(FontFamily.GenericSansSerif, size)
                            measure(f)
                        End Using
                        If widths.Sum() <= m.Width OrElse size <= 2 Then Exit Do
                        size = Math.Max(2, size * m.Width / widths.Sum())
                    Loop
                    Using font As New Font(FontFamily.GenericSansSerif, size), heading As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)
                        Dim lineHeight As Single = e.Graphics.MeasureString("Ag", font).Height + 1
                        Dim y As Single = m.Top
                        e.Graphics.DrawString(docName, heading, Brushes.Black, m.Left, y)
                        y += e.Graphics.MeasureString(docName, heading).Height * 1.5F
                        Dim drawRow = Sub(r As Integer)
                                          Dim x As Single = m.Left
                                          For c As Integer = 0 To ColList.Count - 1
                                              e.Graphics.DrawString(If(Data(r)(c) Is Nothing, "", Data(r)(c).ToString()), font, Brushes.Black, x, y)
                                              x += widths(c)
                                          Next
                                          y += lineHeight
                                      End Sub
                        drawRow(0)
                        While nextRow < Data.Count AndAlso y + lineHeight <= m.Bottom
                            drawRow(nextRow)
                            nextRow += 1
                        End While
                        e.HasMorePages = nextRow < Data.Count
                    End Using
                End Sub
            doc.Print()
        End Sub

        ''' <summary>The current row in grid terms (data row r is row r).</summary>
        Public Property Row() As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                _row = value
                _moved = True
                MoveTo(_row, _col)
            End Set
        End Property

        Public Property Col() As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                _col = value
                _moved = True
                MoveTo(_row, _col)
            End Set
        End Property

        Public ReadOnly Property RowSel() As Integer
            Get
                Return _row
            End Get
        End Property

        Friend Sub SetRowCount(ByVal n As Integer)
            If n < 1 Then n = 1
            If Data.Count > n Then Data.RemoveRange(n, Data.Count - n)
            While Data.Count < n
                Dim a(ColList.Count - 1) As Object
                Data.Add(a)
            End While
            If View.ColumnCount > 0 Then View.RowCount = n - 1
        End Sub

        Private Sub SetColCount(ByVal n As Integer)
            While ColList.Count < n
                ColList.Add(New Column(Me, _defaultWidth))
            End While
            If ColList.Count > n Then ColList.RemoveRange(n, ColList.Count - n)
            For i As Integer = 0 To Data.Count - 1
                Dim a() As Object = Data(i)
                ReDim Preserve a(n - 1)
                Data(i) = a
            Next
        End Sub

        Friend Sub SetRowHeight(ByVal h As Integer)
            View.RowTemplate.Height = h
            Dim n As Integer = View.RowCount
            If n > 0 Then
                View.RowCount = 0
                View.RowCount = n
            End If
        End Sub

        ''' <summary>Makes the DataGridView's columns again from ColList (after ColumnInfo, DataSource, ComboList).</summary>
        Friend Sub RebuildView()
            View.RowCount = 0
            View.Columns.Clear()
            For i As Integer = 0 To ColList.Count - 1
                View.Columns.Add(ColList(i).MakeView(Data(0)(i)))
            Next
            If ColList.Count > 0 Then View.RowCount = Data.Count - 1
            View.Invalidate()
        End Sub

        Private Sub MoveTo(ByVal r As Integer, ByVal c As Integer)
            If r < 1 OrElse r >= Data.Count OrElse c < 0 OrElse c >= ColList.Count Then Return
            If _leaving Then
                _moveLater = True
                Return
            End If
            Try
                View.CurrentCell = View(c, r - 1)
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Private Sub View_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            If e.RowIndex + 1 < Data.Count Then e.Value = Data(e.RowIndex + 1)(e.ColumnIndex)
        End Sub

        ' A user's edit is committed: store it and raise AfterEdit once the grid is done moving.
        Private Sub View_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Dim v As Object = e.Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then v = ""
            ' Typed text stays text (Mono parses it to the type the cell held before).
            If TypeOf View.EditingControl Is TextBox Then v = View.EditingControl.Text
            Dim old As Object = Data(e.RowIndex + 1)(e.ColumnIndex)
            SetData(e.RowIndex + 1, e.ColumnIndex, v, True)
            ' A drop-down cell left without a pick (or with the same pick) is no edit.
            If _quiet OrElse (TypeOf ColList(e.ColumnIndex).View Is DataGridViewComboBoxColumn AndAlso
               String.Equals(CStr(v), If(old Is Nothing OrElse TypeOf old Is DBNull, "", old.ToString()))) Then Return
            _pendRow = e.RowIndex + 1
            _pendCol = e.ColumnIndex
            View.BeginInvoke(New MethodInvoker(AddressOf RaisePendingEdit))
        End Sub

        Private Sub RaisePendingEdit()
            If _pendRow < 0 Then Return
            _row = _pendRow
            _col = _pendCol
            _pendRow = -1
            _pinned = True
            _moved = False
            Try
                RaiseEvent AfterEdit(Me, New RowColEventArgs(_row, _col))
            Catch ex As Exception
                ' Mono drops an error of a BeginInvoke call; the real grid's window procedure sends it on.
                Application.OnThreadException(ex)
                Return
            Finally
                _pinned = False
            End Try
            If Not _moved Then View_CurrentCellChanged(Nothing, EventArgs.Empty)
        End Sub

        ' A pick from a ComboList ends the edit at once, as Enter does after typing.
        Private Sub View_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
            Dim cb As ComboBox = TryCast(e.Control, ComboBox)
            If cb Is Nothing Then Return
            RemoveHandler cb.SelectionChangeCommitted, AddressOf Combo_Picked
            AddHandler cb.SelectionChangeCommitted, AddressOf Combo_Picked
        End Sub

        Private Sub Combo_Picked(ByVal sender As Object, ByVal e As EventArgs)
            View.BeginInvoke(New MethodInvoker(AddressOf EndPick))
        End Sub

        Private Sub EndPick()
            If View.IsCurrentCellInEditMode Then View.EndEdit()
            RaisePendingEdit()
        End Sub

        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _pinned OrElse View.CurrentCell Is Nothing Then Return
            _row = View.CurrentCell.RowIndex + 1
            _col = View.CurrentCell.ColumnIndex
        End Sub

        Private Sub View_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            RaisePendingEdit()
            If Not _pinned Then
                _row = e.RowIndex + 1
                _col = e.ColumnIndex
            End If
            Toggle(e.RowIndex + 1, e.ColumnIndex)
            ' One click on an editable drop-down cell opens its list.
            If TypeOf ColList(e.ColumnIndex).View Is DataGridViewComboBoxColumn AndAlso ColList(e.ColumnIndex).AllowEditing _
               AndAlso Not View.IsCurrentCellInEditMode AndAlso View.BeginEdit(False) Then
                Dim cb As ComboBox = TryCast(View.EditingControl, ComboBox)
                If cb IsNot Nothing Then cb.DroppedDown = True
            End If
            OnClick(EventArgs.Empty)
        End Sub

        ' A click (or Space) on an editable check box cell flips it and raises AfterEdit.
        Private Function Toggle(ByVal r As Integer, ByVal c As Integer) As Boolean
            If r < 1 OrElse r >= Data.Count OrElse c < 0 OrElse c >= ColList.Count Then Return False
            If Not ColList(c).IsCheck OrElse Not ColList(c).AllowEditing Then Return False
            Dim ticked As Boolean
            Try
                ticked = CBool(Data(r)(c))
            Catch ex As Exception
            End Try
            SetData(r, c, Not ticked, True)
            _pendRow = r
            _pendCol = c
            RaisePendingEdit()
            Return True
        End Function

        ' A value not in a ComboList (e.g. "") is shown blank rather than raising an error.
        Private Sub View_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        ' Leaving the grid commits an open edit (see GridView.OnLeave).
        ' A move of Row/Col asked for meanwhile waits for EndOnLeave.
        Friend Sub CommitOnLeave()
            _leaving = True
            Try
                If View.IsCurrentCellInEditMode Then View.CommitEdit(DataGridViewDataErrorContexts.LeaveControl)
                RaisePendingEdit()
            Finally
                _leaving = False
            End Try
        End Sub

        Friend Sub EndOnLeave()
            _quiet = True       ' already committed: closing the editor is no new edit
            Try
                If View.IsCurrentCellInEditMode AndAlso Not View.ContainsFocus Then View.EndEdit(DataGridViewDataErrorContexts.LeaveControl)
                If _moveLater Then
                    _moveLater = False
                    MoveTo(_row, _col)
                End If
            Finally
                _quiet = False
            End Try
        End Sub

        ''' <summary>Space ticks a check box; Enter/Tab with MoveAcross: commit the edit, raise AfterEdit, then go to the next cell across.</summary>
        Friend Function HandleKey(ByVal keyData As Keys) As Boolean
            Dim act As KeyActionEnum
            If keyData = Keys.Space AndAlso Not View.IsCurrentCellInEditMode AndAlso View.CurrentCell IsNot Nothing Then
                Return Toggle(_row, _col)
            ElseIf keyData = Keys.Enter Then
                act = _keyEnter
            ElseIf keyData = Keys.Tab Then
                act = _keyTab
            Else
                Return False
            End If
            If act <> KeyActionEnum.MoveAcross Then Return False
            If View.IsCurrentCellInEditMode AndAlso Not View.EndEdit() Then Return True
            RaisePendingEdit()
            Dim r As Integer = _row
            Dim c As Integer = _col + 1
            If c >= ColList.Count Then
                c = 0
                r += 1
            End If
            If r < Data.Count Then MoveTo(r, c)
            Return True
        End Function

        ''' <summary>The DataGridView inside; hands Enter, Tab, Space and leaving to the grid first.</summary>
        Friend Class GridView
            Inherits DataGridView
            Private ReadOnly _owner As C1FlexGrid

            Public Sub New(ByVal owner As C1FlexGrid)
                _owner = owner
                DoubleBuffered = True
            End Sub

            ' Mono calls this outside the dispatch that hands an error to Application.ThreadException
            ' (the real grid takes its keys in its window procedure), so an error in AfterEdit goes there here.
            Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
                Try
                    If _owner.HandleKey(keyData) Then Return True
                Catch ex As Exception
                    Application.OnThreadException(ex)
                    Return True
                End Try
                Return MyBase.ProcessDialogKey(keyData)
            End Function

            Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
                If _owner.HandleKey(e.KeyData) Then Return True
                Return MyBase.ProcessDataGridViewKey(e)
            End Function

            ' Leaving commits the edit at once (AfterEdit comes before, say, a button's Click); the
            ' editor is closed once the focus has moved on: under Mono, closing it inside Leave
            ' hides it while it still holds the focus, and then no control has the focus.
            Protected Overrides Sub OnLeave(ByVal e As EventArgs)
                _owner.CommitOnLeave()
                BeginInvoke(New MethodInvoker(AddressOf _owner.EndOnLeave))
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                _owner.PaintPending = False
                MyBase.OnPaint(e)
            End Sub
        End Class
    End Class

End Namespace
