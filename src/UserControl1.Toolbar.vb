' Drives the toolbar and edit modes of a screen built on two C1FlexGrid grids of run, process and
' quantity columns. A one-character mode in fflag(3) gates the Add, Edit and Query buttons: each
' acts only in mode "A", then switches to "I" or "E" or opens the query panel, and Button25 and
' Button27 set it back to "A". The handlers reshape the screen through shared helpers: OpEnabled
' locks or unlocks the operator inputs, ClearData resets grids and fields, and buttom_enabled
' enables only the toolbar buttons that both limitButtons and a per-mode string allow. get_DocNO
' builds the next document number for a type from the highest one already stored under today's
' date prefix.
Imports System.Data.SqlClient
Imports eip.[Class].DB

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach the click, hover and leave handlers
    ''' to these controls.
    ''' </summary>
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button32 As System.Windows.Forms.Button

#Region "ClearData"
    ''' <summary>
    ''' Resets both grids to a blank, numbered state and empties the header fields; callers that
    ''' must keep a value (Button2_Click) read it before calling and write it back afterwards.
    ''' </summary>
    Private Sub ClearData()
        ' Row 0 is the caption row, so 1000 rows leave rows 1 to 999 for data; any rows beyond
        ' that are dropped.
        C1FlexGrid1.Rows.Count = 1000
        C1FlexGrid2.Rows.Count = 1000
        Dim sno, sno1, sno2, engdata As Integer
        ' Seed for the serial; each pass feeds the previous value back into IncSNO, so row 1 gets
        ' IncSNO("0000"), row 2 gets IncSNO of that result, and so on.
        Dim tmp As String = "0000"
        ' Column positions are looked up by caption through get_Grid_index rather than fixed, so
        ' the captions used here must match the grid's, spelled exactly as written (including
        ' "Orginal WIP" and "Move Out ProcessID" in the first grid).
        sno1 = get_Grid_index("SNO-1", C1FlexGrid1)
        sno2 = get_Grid_index("SNO-1", C1FlexGrid2)
        engdata = get_Grid_index("Eng Data", C1FlexGrid2)
        ' Both grids get the same serial on the same row, which keeps row N of one grid lined up
        ' with row N of the other.
        For sno = 1 To C1FlexGrid1.Rows.Count - 1
            tmp = IncSNO(tmp)
            C1FlexGrid1.SetData(sno, sno1, tmp, True)
            C1FlexGrid2.SetData(sno, sno2, tmp, True)
            C1FlexGrid2.SetData(sno, engdata, "...", True)
        Next
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        ComboBox1.Text = ""
        ' Setting Text alone leaves any selected item in place; SelectedIndex = -1 also clears the
        ' selection.
        ComboBox1.SelectedIndex = -1
        TextBox55.Text = ""
        TextBox43.Text = ""
        TextBox39.Text = ""
        TextBox71.Text = ""
        ' The C/K column is reset to False rather than an empty string, since it holds a check
        ' value; every other listed column is blanked.
        For sno = 1 To C1FlexGrid1.Rows.Count - 1
            C1FlexGrid1.SetData(sno, get_Grid_index("C/K", C1FlexGrid1), False, True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Run NO", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Product ID", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Product Name", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move In Process No", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move In Process ID", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move In Process Name", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move Out Process No", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move Out ProcessID", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Move Out Process Name", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Orginal WIP", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("In Qty", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Out Qty", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("NG", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("Balance", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("M/O Doc Type", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(sno, get_Grid_index("M/O Doc No", C1FlexGrid1), "", True)
        Next
        For sno = 1 To C1FlexGrid2.Rows.Count - 1
            C1FlexGrid2.SetData(sno, get_Grid_index("C/K", C1FlexGrid2), False, True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Run NO", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("SNO-2", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Wafer ID", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Orginal WIP", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Product ID", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Product Name", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("In Qty", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Out Qty", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("NG", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Balance", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("F/M Code", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("F/M Name", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move In Process No", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move In Process ID", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move In Process Name", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move Out Process No", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move Out Process ID", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Move Out Process Name", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("Eng Data", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("M/O Doc Type", C1FlexGrid2), "", True)
            C1FlexGrid2.SetData(sno, get_Grid_index("M/O Doc No", C1FlexGrid2), "", True)
        Next
    End Sub
#End Region

#Region "Buttom Enabled"
    ''' <summary>
    ''' Enables a toolbar button only where both flag strings hold "1" at its position. Example: st1
    ''' = "1100" and st2 = "0100" give flag1 = {"1","1","0","0",""} and flag2 =
    ''' {"0","1","0","0",""}, so only position 1 matches and only Button2 ends up enabled.
    ''' </summary>
    Private Sub buttom_enabled(ByVal st1 As String, ByVal st2 As String)
        Dim st As String = ""
        Dim tmp As String = st1
        Dim sno As Integer
        ' Splits st1 into single characters: each pass appends the first character of tmp plus a
        ' comma, then tmp becomes the remaining tail of st1, so "101" builds "1,0,1,".
        For sno = 1 To Len(st1)
            st = st & Microsoft.VisualBasic.Left(tmp, 1) & ","
            tmp = Microsoft.VisualBasic.Right(st1, Len(st1) - sno)
        Next
        ' The trailing comma makes Split return one extra empty element, which never equals "1"
        ' and so enables nothing.
        Dim flag1() As String = Split(st, ",")
        st = ""
        tmp = st2
        For sno = 1 To Len(st2)
            st = st & Microsoft.VisualBasic.Left(tmp, 1) & ","
            tmp = Microsoft.VisualBasic.Right(st2, Len(st2) - sno)
        Next
        Dim flag2() As String = Split(st, ",")

        ' Every button starts disabled, so a button is enabled after this call only if this call
        ' enables it; nothing left over from the previous mode survives.
        Button1.Enabled = False         'add
        Button2.Enabled = False         'edit
        Button3.Enabled = False         'find
        Button4.Enabled = False         'delete
        Button5.Enabled = False         'undo
        Button6.Enabled = False         'save
        Button7.Enabled = False         'AutoCheckIn
        Button8.Enabled = False         'AutoTrans
        Button9.Enabled = False         'AutoCheckOut
        Button10.Enabled = False        'Print
        Button24.Enabled = False        'ToExcel
        Button32.Enabled = False        'Setup
        ' The loop runs over the length of flag1, so positions are read against st1; flag2 is
        ' indexed at the same positions.
        For sno = 0 To flag1.Length - 1
            If flag1(sno) = "1" And flag2(sno) = "1" Then
                ' Positions 0 to 11 map to buttons in this order; position 9 is Setup (Button32)
                ' and 10 and 11 are Print and To Excel, so the order differs from the disabling
                ' list above. Positions 12 and beyond are ignored.
                Select Case sno
                    Case 0 : Button1.Enabled = True         'add
                    Case 1 : Button2.Enabled = True         'edit
                    Case 2 : Button3.Enabled = True         'find
                    Case 3 : Button4.Enabled = True         'delete
                    Case 4 : Button5.Enabled = True         'undo
                    Case 5 : Button6.Enabled = True         'save
                    Case 6 : Button7.Enabled = True         'AutoCheckIn
                    Case 7 : Button8.Enabled = True         'AutoTrans
                    Case 8 : Button9.Enabled = True         'AutoCheckOut
                    Case 9 : Button32.Enabled = True        'Setup
                    Case 10 : Button10.Enabled = True       'Print
                    Case 11 : Button24.Enabled = True       'toexcel
                    Case Else

                End Select
            End If
        Next
    End Sub
#End Region

#Region "is Operator Enabled"
    ''' <summary>
    ''' Switches the operator inputs between editable (b1 True) and locked; the grid columns that
    ''' become editable are also coloured so the user can see them, with the quantity columns In
    ''' Qty, Out Qty and NG in light goldenrod yellow and the rest white, and all of them silver
    ''' while locked.
    ''' </summary>
    Private Sub OpEnabled(ByVal b1 As Boolean)
        ComboBox1.Enabled = b1
        ComboBox2.Enabled = b1
        ' Text boxes are locked through ReadOnly rather than Enabled, so their text stays readable
        ' and selectable while locked.
        TextBox71.ReadOnly = Not b1
        TextBox4.ReadOnly = Not b1
        TextBox5.ReadOnly = Not b1
        TextBox7.ReadOnly = Not b1
        TextBox8.ReadOnly = Not b1
        TextBox9.ReadOnly = Not b1
        Button29.Enabled = b1

        ' Only these columns are ever toggled; all other grid columns keep whatever editing
        ' setting they already have.
        C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).AllowEditing = b1
        C1FlexGrid1.Cols(get_Grid_index("Run NO", C1FlexGrid1)).AllowEditing = b1
        C1FlexGrid1.Cols(get_Grid_index("Move In Process No", C1FlexGrid1)).AllowEditing = b1
        C1FlexGrid1.Cols(get_Grid_index("Move Out Process No", C1FlexGrid1)).AllowEditing = b1
        C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).AllowEditing = b1
        C1FlexGrid2.Cols(get_Grid_index("In Qty", C1FlexGrid2)).AllowEditing = b1
        C1FlexGrid2.Cols(get_Grid_index("Out Qty", C1FlexGrid2)).AllowEditing = b1
        C1FlexGrid2.Cols(get_Grid_index("NG", C1FlexGrid2)).AllowEditing = b1
        C1FlexGrid2.Cols(get_Grid_index("F/M Code", C1FlexGrid2)).AllowEditing = b1
        If b1 Then
            C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).StyleNew.BackColor = Color.White
            C1FlexGrid1.Cols(get_Grid_index("Run NO", C1FlexGrid1)).StyleNew.BackColor = Color.White
            C1FlexGrid1.Cols(get_Grid_index("Move In Process No", C1FlexGrid1)).StyleNew.BackColor = Color.White
            C1FlexGrid1.Cols(get_Grid_index("Move Out Process No", C1FlexGrid1)).StyleNew.BackColor = Color.White
            C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).StyleNew.BackColor = Color.White
            C1FlexGrid2.Cols(get_Grid_index("In Qty", C1FlexGrid2)).StyleNew.BackColor = Color.LightGoldenrodYellow
            C1FlexGrid2.Cols(get_Grid_index("Out Qty", C1FlexGrid2)).StyleNew.BackColor = Color.LightGoldenrodYellow
            C1FlexGrid2.Cols(get_Grid_index("NG", C1FlexGrid2)).StyleNew.BackColor = Color.LightGoldenrodYellow
            C1FlexGrid2.Cols(get_Grid_index("F/M Code", C1FlexGrid2)).StyleNew.BackColor = Color.White
        Else
            C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
            C1FlexGrid1.Cols(get_Grid_index("Run NO", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
            C1FlexGrid1.Cols(get_Grid_index("Move In Process No", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
            C1FlexGrid1.Cols(get_Grid_index("Move Out Process No", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("In Qty", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("Out Qty", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("NG", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("F/M Code", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shows the month calendar at a fixed spot over the form and marks slot 4 of the shared fflag
    ''' array with "1".
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        MonthCalendar1.Visible = True
        MonthCalendar1.Top = 64
        MonthCalendar1.Left = 216
        fflag(4) = "1"
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
    End Sub

#Region "Get DocNO"
    ''' <summary>
    ''' Returns today's date prefix from GetSystemDate followed by a four-character sequence: the
    ''' newest stored DOCNO for this type and day has its last four characters passed through
    ''' IncSNO, and when no row exists the sequence starts at "0001".
    ''' </summary>
    Public Function get_DocNO(ByVal DocType As String) As String
        ' Single quotes in DocType are doubled so the value stays inside the SQL string literal.
        ' The LIKE prefix limits the search to numbers issued under today's prefix, and the
        ' descending order puts the highest one first, since all share that prefix and end in four
        ' characters.
        Dim st2 As String = "select * from EPI_MOVEINOUT_M where DOCTYPE = '" & Replace(Trim(DocType), "'", "''") & "' and DOCNO like '" & GetSystemDate() & "%' Order by DOCNO Desc"
        Dim seltmp2 As New oleDB(wipcon_site)
        Dim dr2 As SqlDataReader = seltmp2.eipDR(st2)
        ' Only the first row is read; it is the highest existing number because of the descending
        ' order.
        If dr2.Read Then
            ' Taking Right(..., 4) of the IncSNO result keeps the sequence part exactly four
            ' characters wide whatever IncSNO returns.
            get_DocNO = GetSystemDate() & Microsoft.VisualBasic.Right(IncSNO(Microsoft.VisualBasic.Right(dr2.Item("DOCNO"), 4)), 4)
        Else
            get_DocNO = GetSystemDate() & "0001"
        End If
        ' The reader is closed before the connection so both are released on each call, whichever
        ' branch was taken.
        dr2.Close()
        dr2 = Nothing
        seltmp2.eipCloseConnect()
        seltmp2 = Nothing
    End Function
#End Region


    ''' <summary>
    ''' Shows Label60 as a caption under the hovered button's left edge, 50 wide unless the caption
    ''' needs more room.
    ''' </summary>
    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button24.MouseHover, Button10.MouseHover, Button9.MouseHover, Button8.MouseHover, Button7.MouseHover, Button6.MouseHover, Button5.MouseHover, Button4.MouseHover, Button3.MouseHover, Button2.MouseHover, Button1.MouseHover
        Dim tmp2 As Button
        tmp2 = CType(sender, Button)
        ' Clearing the text first means a sender whose name matches none of the tests below shows
        ' an empty label.
        Label60.Text = ""
        Label60.Left = tmp2.Left
        Label60.Visible = True
        Label60.Width = 50
        If tmp2.Name = "Button1" Then Label60.Text = "Add"
        If tmp2.Name = "Button2" Then Label60.Text = "Edit"
        If tmp2.Name = "Button3" Then Label60.Text = "Query"
        If tmp2.Name = "Button4" Then Label60.Text = "Delete"
        If tmp2.Name = "Button5" Then Label60.Text = "Cancel"
        If tmp2.Name = "Button6" Then Label60.Text = "Save"
        ' In a single-line If, the statement after the colon also belongs to the If, so the width
        ' changes only for this button.
        If tmp2.Name = "Button7" Then Label60.Text = "Auto Check In" : Label60.Width = 100
        If tmp2.Name = "Button8" Then Label60.Text = "Auto Trans" : Label60.Width = 80
        If tmp2.Name = "Button9" Then Label60.Text = "Auto Check out" : Label60.Width = 100
        If tmp2.Name = "Button10" Then Label60.Text = "Print"
        If tmp2.Name = "Button24" Then Label60.Text = "To Excel" : Label60.Width = 80
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button24.MouseLeave, Button10.MouseLeave, Button9.MouseLeave, Button8.MouseLeave, Button7.MouseLeave, Button6.MouseLeave, Button5.MouseLeave, Button4.MouseLeave, Button3.MouseLeave, Button2.MouseLeave, Button1.MouseLeave
        Label60.Visible = False
    End Sub

    ''' <summary>
    ''' Add: acts only in mode "A", switches to "I", unlocks the inputs and starts a blank entry
    ''' stamped with the current user, date and time.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If fflag(3) = "A" Then
            Panel6.Visible = False
            TabControl1.Visible = True
            fflag(3) = "I"
            TextBox1.Focus()
            OpEnabled(True)
            ' ClearData must run before the fields below are filled, because it blanks TextBox9,
            ' TextBox39, TextBox71 and TextBox4 too.
            ClearData()
            ' OpEnabled(True) just made TextBox8 writable; it is locked again because a new entry
            ' does not take input there.
            TextBox8.ReadOnly = True
            TextBox9.Text = userid
            TextBox39.Text = username
            TextBox71.Text = GetSystemDate()
            TextBox4.Text = GetSystemTime()
            ' Positions 4 to 9 are set: Cancel, Save, the three Auto panels and Setup, which open
            ' only while adding.
            buttom_enabled(limitButtons, "000011111100000000000000000000")
            TabControl1.SelectedTab = TabPage1
        End If
    End Sub

    ''' <summary>
    ''' Edit: acts only in mode "A", switches to "E", locks everything and then reopens only
    ''' ComboBox1 and TextBox8 for the user to pick the record.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If fflag(3) = "A" Then
            Panel6.Visible = False
            TabControl1.Visible = True
            fflag(3) = "E"
            OpEnabled(False)
            ComboBox1.Enabled = True
            TextBox8.ReadOnly = False
            TextBox8.Focus()
            Dim tmp1 As String
            Dim tmp2 As String
            ' ComboBox1 and TextBox8 are read before ClearData and written back after it, since
            ' ClearData would otherwise blank them.
            tmp1 = ComboBox1.Text
            tmp2 = TextBox8.Text
            ClearData()
            ComboBox1.Text = tmp1
            TextBox8.Text = tmp2
            ' Only positions 4 and 5, Cancel and Save, are allowed while editing.
            buttom_enabled(limitButtons, "000011000000000000000000000000")
        End If
    End Sub

    ''' <summary>
    ''' Query: acts only in mode "A", hides the tabs and panels 1 to 3, shows the query panel Panel6
    ''' at the top left, and fills ComboBox10 with the column names of V_TELROVAN_03.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        If fflag(3) = "A" Then
            TabControl1.Visible = False
            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel6.Left = 0
            Panel6.Top = 45
            Panel6.Visible = True
            ComboBox10.Items.Clear()
            ' Only the column schema is needed, so a single row is enough to get every column.
            Dim st As String = "select top 1 * from V_TELROVAN_03"
            Dim oleDB_tmp As New oleDB(wipcon_site)
            Dim dt As DataTable
            dt = oleDB_tmp.eipDT(st, "V_TELROVAN_03")
            Dim j As Integer
            For j = 0 To dt.Columns.Count - 1
                ' The DataColumn objects themselves are added; the combo shows each one by its
                ' column name.
                ComboBox10.Items.Add(dt.Columns(j))
            Next
            dt = Nothing
            ' Add, Edit and Find plus Print and To Excel (positions 10 and 11) stay allowed while
            ' the query panel is shown.
            buttom_enabled(limitButtons, "111000000011111111111111111111")
        End If
    End Sub

    ''' <summary>
    ''' Returns to mode "A" so Add, Edit and Query respond again, locks the operator inputs and
    ''' swaps the query panel back for the tabs.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button25.Click
        fflag(3) = "A"
        OpEnabled(False)
        TabControl1.Visible = True
        Panel6.Visible = False
    End Sub

    Private Sub Button27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button27.Click
        fflag(3) = "A"
        OpEnabled(False)
        TabControl1.Visible = True
        TabControl1.TabIndex = 0
        Panel6.Visible = False
    End Sub

End Class
