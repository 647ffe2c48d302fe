' Lists, filters and totals production lots (work-in-progress batches) held in the control's
' grids. Panel5 is a query panel. Button32 opens it, Button36 searches the V_TELROVAN_07 view with
' range filters into C1FlexGrid7, and Button34 copies the ticked lots into C1FlexGrid1. The Auto
' Trans and Auto Check Out buttons share get_auto_lots and fill_auto_lots to load the lots at one
' process into C1FlexGrid4 or C1FlexGrid5. list_get_cacl totals the wafer columns of C1FlexGrid3
' into labels. Every grid keeps row 0 as its header and data from row 1, with each column found by
' its caption through get_Grid_index.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports eip.Class.Base

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These labels show the totals from list_get_cacl: Label66 the row count, Label67 the original
    ''' WIP, Label18 the in quantity, Label40 the out quantity, Label42 the NG quantity and Label44
    ''' the balance.
    ''' </summary>
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' Panel5 is the query panel: Button32 shows it in place of TabControl1, and Button33 or
    ''' Button34 hides it again.
    ''' </summary>
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ComboBox15 supplies the comparison operator for the WIP filter in Button36_Click, and
    ''' TextBox41 supplies the value.
    ''' </summary>
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Range inputs of the query panel, as Button36_Click uses them: TextBox34/35 give RUNNO
    ''' from/to, TextBox31/15 PROCESS_ID, TextBox37/36 MO_DOCTYPE and TextBox45/44 MO_DOCNO.
    ''' TextBox32 holds the operator id and TextBox33 the operator name.
    ''' </summary>
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Sums five wafer columns over every data row of C1FlexGrid3, and counts those rows in irow.
    ''' Each cell is parsed in its own Try, so a blank or non-numeric cell adds nothing and does not
    ''' stop the other columns or rows. For example, Wafer_INQTY cells "25", "" and "10" give 35,
    ''' and the row count is 3.
    ''' </summary>
    Private Sub list_get_cacl()
        Dim irow, i_wafer As Integer
        Dim wafer_original As Decimal = 0
        Dim wafer_inqty As Decimal = 0
        Dim wafer_outqty As Decimal = 0
        Dim wafer_ng As Decimal = 0
        Dim wafer_bal As Decimal = 0

        irow = 0
        ' Starting at 1 skips the header row. A grid holding only its header skips the loop, so
        ' every label shows 0.
        For i_wafer = 1 To C1FlexGrid3.Rows.Count - 1
            irow = irow + 1

            Try
                ' Trim turns an empty cell into "", and Convert.ToDecimal then throws; the empty
                ' Catch drops the throw, so that cell counts as nothing.
                wafer_original = wafer_original + Convert.ToDecimal(Trim(C1FlexGrid3.GetData(i_wafer, get_Grid_index("Wafer_ORIGINAL_WIP", C1FlexGrid3))))
            Catch ex As Exception
            End Try

            Try
                wafer_inqty = wafer_inqty + Convert.ToDecimal(Trim(C1FlexGrid3.GetData(i_wafer, get_Grid_index("Wafer_INQTY", C1FlexGrid3))))
            Catch ex As Exception
            End Try

            Try
                wafer_outqty = wafer_outqty + Convert.ToDecimal(Trim(C1FlexGrid3.GetData(i_wafer, get_Grid_index("Wafer_OUTQTY", C1FlexGrid3))))
            Catch ex As Exception
            End Try

            Try
                wafer_ng = wafer_ng + Convert.ToDecimal(Trim(C1FlexGrid3.GetData(i_wafer, get_Grid_index("Wafer_NG", C1FlexGrid3))))
            Catch ex As Exception
            End Try

            Try
                wafer_bal = wafer_bal + Convert.ToDecimal(Trim(C1FlexGrid3.GetData(i_wafer, get_Grid_index("Wafer_BALANCE", C1FlexGrid3))))
            Catch ex As Exception
            End Try

        Next
        Try
            Label66.Text = Convert.ToString(irow)
            Label67.Text = Convert.ToString(wafer_original)
            Label18.Text = Convert.ToString(wafer_inqty)
            Label40.Text = Convert.ToString(wafer_outqty)
            Label42.Text = Convert.ToString(wafer_ng)
            Label44.Text = Convert.ToString(wafer_bal)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button32.Click
        ' The panel opens only when fflag(3) is "I"; otherwise message 00008 is shown and nothing
        ' changes. The other panels and the tab control are hidden so that Panel5 is the only
        ' view, and it is placed at (0, 50).
        If fflag(3) = "I" Then
            TabControl1.Visible = False
            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel6.Visible = False
            Panel5.Left = 0
            Panel5.Top = 50
            ' Every input is cleared so that no criteria from an earlier search carry over.
            ' ComboBox16 has both Text and SelectedIndex reset so that no list item stays
            ' selected.
            TextBox32.Text = ""
            TextBox33.Text = ""
            ComboBox16.Text = ""
            ComboBox16.SelectedIndex = -1
            TextBox34.Text = ""
            TextBox35.Text = ""
            TextBox31.Text = ""
            TextBox15.Text = ""
            TextBox37.Text = ""
            TextBox36.Text = ""
            TextBox40.Text = ""
            TextBox38.Text = ""
            TextBox45.Text = ""
            TextBox44.Text = ""
            TextBox41.Text = ""
            Panel5.Visible = True
        Else
            MsgBox(getMessage("00008"))
        End If
    End Sub

    Private Sub TextBox32_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox32.KeyPress
        ' Only the Enter key runs the lookup. The typed EMP_ID has its single quotes doubled
        ' before it is embedded in the SQL text. Only the first matching row is read. When no
        ' employee matches, the name and shift fields keep whatever they held.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim oleDB1 As New eip.Class.DB.oleDB(wipcon_site)
            Dim ads1 As SqlDataReader
            Dim sqlstr As String = "select * from EMPLY_B where EMP_ID = '" + Replace(Trim(TextBox32.Text), "'", "''") + "'"
            ads1 = oleDB1.eipDR(sqlstr)
            If ads1.HasRows Then
                ads1.Read()
                TextBox33.Text = ads1.Item("EMP_NAME")
                ComboBox16.Text = ads1.Item("SHIFT_ID")
            End If

            ' The reader is closed before the connection that it reads from.
            ads1.Close()
            ads1 = Nothing

            oleDB1.eipCloseConnect() '所有連線的指令都應該最後要關閉連線
            oleDB1 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs the panel search. The operator id must not be blank. The line group comes from WORKER_B
    ''' for the logged-in userid, not for the operator typed in TextBox32; without a WORKER_B row,
    ''' the reader and connection are closed and the search stops.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button36.Click
        Dim lgid As String
        If Trim(TextBox32.Text) = "" Then
            MsgBox(getMessage("10002"))
            Exit Sub
        End If

        Dim oleDB1 As New eip.Class.DB.oleDB(wipcon_site)
        Dim ads1 As SqlDataReader
        Dim ads1_r As DataTable
        Dim sqlstr As String = "select * from WORKER_B where USERID = '" + Replace(Trim(userid), "'", "''") + "'"
        ads1 = oleDB1.eipDR(sqlstr)
        If ads1.HasRows Then
            ads1.Read()
            lgid = Trim(ads1.Item("LINEGROUPID"))
        Else
            MsgBox(getMessage("10003"))
            ads1.Close()
            ads1 = Nothing

            oleDB1.eipCloseConnect() '所有連線的指令都應該最後要關閉連線
            oleDB1 = Nothing
            Exit Sub
        End If

        ads1.Close()
        ads1 = Nothing

        ' The panel's operator, name and shift are copied into the main tab's header fields before
        ' the grid is filled.
        TextBox5.Text = Trim(TextBox32.Text)
        TextBox55.Text = Trim(TextBox33.Text)
        ComboBox2.Text = ComboBox16.Text
        '-------------------------------------------------------------------------------------
        sqlstr = "select Top 1000 * from dbo.V_TELROVAN_07"
        Dim ick As String = "F"
        If Trim(TextBox34.Text) <> "" Then
            sqlstr = sqlstr + " where RUNNO >= '" + Replace(Trim(TextBox34.Text), "'", "''") + "'"
            ick = "T"
        End If
        If Trim(TextBox35.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and RUNNO <= '" + Replace(Trim(TextBox35.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where RUNNO <= '" + Replace(Trim(TextBox35.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        If Trim(TextBox31.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and PROCESS_ID >= '" + Replace(Trim(TextBox31.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where PROCESS_ID >= '" + Replace(Trim(TextBox31.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If
        If Trim(TextBox15.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and PROCESS_ID <= '" + Replace(Trim(TextBox15.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where PROCESS_ID <= '" + Replace(Trim(TextBox15.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        If Trim(TextBox37.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and MO_DOCTYPE >= '" + Replace(Trim(TextBox37.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where MO_DOCTYPE >= '" + Replace(Trim(TextBox37.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        If Trim(TextBox36.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and MO_DOCTYPE<= '" + Replace(Trim(TextBox36.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where MO_DOCTYPE <= '" + Replace(Trim(TextBox36.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        If Trim(TextBox45.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and  MO_DOCNO >= '" + Replace(Trim(TextBox45.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where  MO_DOCNO >= '" + Replace(Trim(TextBox45.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        If Trim(TextBox44.Text) <> "" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and  MO_DOCNO <= '" + Replace(Trim(TextBox44.Text), "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where  MO_DOCNO <= '" + Replace(Trim(TextBox44.Text), "'", "''") + "'"
                ick = "T"
            End If
        End If

        Dim j_wip As Integer
        Dim wip_qty As Decimal
        If Trim(TextBox41.Text) <> "" Then
            If Trim(ComboBox15.Text) <> "" Then
                ' The operator is used only if trimming the characters <, >, = and ! leaves
                ' nothing, and only if the value parses as a decimal. The number is written in
                ' invariant culture, so its decimal separator is a dot. For example, ">=" with
                ' "12.5" appends "WIP >= 12.5". If either check fails, the WIP filter is left out
                ' without a message.
                If Trim(ComboBox15.Text).Trim("<"c, ">"c, "="c, "!"c) = "" And Decimal.TryParse(Trim(TextBox41.Text), wip_qty) Then
                    If ick = "T" Then
                        sqlstr = sqlstr + " and WIP " + Trim(ComboBox15.Text) + " " + wip_qty.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        sqlstr = sqlstr + " where WIP " + Trim(ComboBox15.Text) + " " + wip_qty.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ick = "T"
                    End If
                End If
            End If
        End If

        ' Line group "9999" adds no line-group filter, so every group's lots are listed. ick is
        ' not updated here because this clause is always the last.
        If lgid <> "9999" Then
            If ick = "T" Then
                sqlstr = sqlstr + " and LINEGROUPID = '" + Replace(lgid, "'", "''") + "'"
            Else
                sqlstr = sqlstr + " where LINEGROUPID = '" + Replace(lgid, "'", "''") + "'"
            End If
        End If

        ' Fills a DataTable, named V_TELROVAN_07, with the rows of the finished query.
        ads1_r = oleDB1.eipDT(sqlstr, "V_TELROVAN_07")

        ' The grid is sized to one row per result plus the header; a search with no result leaves
        ' only the header row.
        C1FlexGrid7.Rows.Count = ads1_r.Rows.Count + 1
        For j_wip = 0 To ads1_r.Rows.Count - 1
            ' Each found lot starts unticked, so no tick of an earlier search stays on it.
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("C/K", C1FlexGrid7), False, True)
            ' Each result row j goes to grid row j + 1, in the order the query returned them.
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Run NO", C1FlexGrid7), ads1_r.Rows(j_wip).Item("RUNNO"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Product ID", C1FlexGrid7), ads1_r.Rows(j_wip).Item("PRODUCTID"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Product Name", C1FlexGrid7), ads1_r.Rows(j_wip).Item("PRODUCTNAME"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Move In Process No", C1FlexGrid7), ads1_r.Rows(j_wip).Item("PROCESS_NO"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Move In Process ID", C1FlexGrid7), ads1_r.Rows(j_wip).Item("PROCESS_ID"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Move In Process Name", C1FlexGrid7), ads1_r.Rows(j_wip).Item("PROCESS_NAME"), True)

            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("Orginal WIP", C1FlexGrid7), ads1_r.Rows(j_wip).Item("WIP"), True)

            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("M/O Doc Type", C1FlexGrid7), ads1_r.Rows(j_wip).Item("MO_DOCTYPE"), True)
            C1FlexGrid7.SetData(j_wip + 1, get_Grid_index("M/O Doc No", C1FlexGrid7), ads1_r.Rows(j_wip).Item("MO_DOCNO"), True)
        Next j_wip

        ' The connection is closed only after the DataTable has been copied into the grid.
        ads1_r = Nothing

        oleDB1.eipCloseConnect() '所有連線的指令都應該最後要關閉連線
        oleDB1 = Nothing
    End Sub

    ''' <summary>
    ''' Auto Trans: lists the lots at the process chosen in ComboBox7 into C1FlexGrid4. The lot's
    ''' step is the Move In step and the next step in EPI_WIP_RUNNO_S the Move Out step.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' A Nothing result means get_auto_lots has already shown its message.
        Dim lots As DataTable = get_auto_lots(TextBox21.Text, ComboBox7.Text)
        If lots Is Nothing Then Exit Sub
        fill_auto_lots(C1FlexGrid4, lots, "Move In")
        Using cn As New SqlConnection(wipcon_site)
            ' For each lot, this finds its next step: the smallest PROCESS_NO above the lot's own
            ' PROCESS_NO within the same MO_DOCTYPE, MO_DOCNO and RUNNO. For example, a lot at
            ' step 30 of a route 10, 20, 30, 40, 50 gets 40. For a lot at its last step, no row
            ' comes back and its Move Out columns are not written.
            Dim cmd As New SqlCommand("select top 1 * from EPI_WIP_RUNNO_S where MO_DOCTYPE = @MO_DOCTYPE and MO_DOCNO = @MO_DOCNO and RUNNO = @RUNNO and PROCESS_NO > @PROCESS_NO order by PROCESS_NO asc", cn)
            cn.Open()
            Dim j As Integer
            For j = 0 To lots.Rows.Count - 1
                ' One command and one open connection serve every lot, so the previous lot's
                ' parameters are cleared before the next lot's are added.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@MO_DOCTYPE", lots.Rows(j).Item("MO_DOCTYPE"))
                cmd.Parameters.AddWithValue("@MO_DOCNO", lots.Rows(j).Item("MO_DOCNO"))
                cmd.Parameters.AddWithValue("@RUNNO", lots.Rows(j).Item("RUNNO"))
                cmd.Parameters.AddWithValue("@PROCESS_NO", lots.Rows(j).Item("PROCESS_NO"))
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        ' Row j + 1 matches the row that fill_auto_lots wrote for lot j, because
                        ' both walk the same DataTable in the same order.
                        C1FlexGrid4.SetData(j + 1, get_Grid_index("Move Out Process No", C1FlexGrid4), dr("PROCESS_NO"), True)
                        C1FlexGrid4.SetData(j + 1, get_Grid_index("Move Out Process ID", C1FlexGrid4), dr("PROCESS_ID"), True)
                        C1FlexGrid4.SetData(j + 1, get_Grid_index("Move Out Process Name", C1FlexGrid4), dr("PROCESS_NAME"), True)
                    End If
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Auto Check Out: lists the lots at the process chosen in ComboBox13 into C1FlexGrid5, with
    ''' the lot's step as the Move Out step.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' Unlike Auto Trans, no next step is looked up: the lot's current step fills the Move Out
        ' columns.
        Dim lots As DataTable = get_auto_lots(TextBox28.Text, ComboBox13.Text)
        If lots Is Nothing Then Exit Sub
        fill_auto_lots(C1FlexGrid5, lots, "Move Out")
    End Sub

    ''' <summary>
    ''' The lots of V_TELROVAN_07 at the process of a "PROCESS_ID,PROCESS_NAME" item, within the
    ''' user's line group as in Button36_Click. Nothing when the operator is blank (10002) or the
    ''' user is not in WORKER_B (10003).
    ''' </summary>
    Private Function get_auto_lots(ByVal opid As String, ByVal process As String) As DataTable
        ' Both Return Nothing paths show their message first, so callers only need to check for
        ' Nothing. The Using block closes the connection on every return.
        If Trim(opid) = "" Then
            MsgBox(getMessage("10002"))
            Return Nothing
        End If
        Using cn As New SqlConnection(wipcon_site)
            Dim cmd As New SqlCommand("select LINEGROUPID from WORKER_B where USERID = @USERID", cn)
            cmd.Parameters.AddWithValue("@USERID", Trim(userid))
            cn.Open()
            ' ExecuteScalar gives Nothing when WORKER_B has no row for the user.
            Dim lgid As Object = cmd.ExecuteScalar()
            If lgid Is Nothing Then
                MsgBox(getMessage("10003"))
                Return Nothing
            End If
            ' "9999" means all line groups.
            cmd = New SqlCommand("select * from V_TELROVAN_07 where PROCESS_ID = @PROCESS_ID and (@LINEGROUPID = '9999' or LINEGROUPID = @LINEGROUPID) order by MO_DOCTYPE, MO_DOCNO, RUNNO", cn)
            ' The ORDER BY on MO_DOCTYPE, MO_DOCNO and RUNNO fixes the order in which lots appear
            ' in the Auto grids.
            cmd.Parameters.AddWithValue("@PROCESS_ID", Trim(get_filit(process, 0)))
            cmd.Parameters.AddWithValue("@LINEGROUPID", Trim(lgid))
            Dim lots As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(lots)
            Return lots
        End Using
    End Function

    ''' <summary>
    ''' Puts the lots in rows 1 to Count of an Auto panel's grid, unticked, with the lot's step in
    ''' the step columns whose captions start with stepCaption.
    ''' </summary>
    Private Sub fill_auto_lots(ByVal grid As C1FlexGrid, ByVal lots As DataTable, ByVal stepCaption As String)
        Dim j As Integer
        ' Row 0 stays the header, so an empty table leaves only the header row. stepCaption picks
        ' the step columns: for example, "Move In" writes "Move In Process No", "Move In Process
        ' ID" and "Move In Process Name".
        grid.Rows.Count = lots.Rows.Count + 1
        For j = 0 To lots.Rows.Count - 1
            ' Every lot starts unticked.
            grid.SetData(j + 1, get_Grid_index("C/K", grid), False, True)
            grid.SetData(j + 1, get_Grid_index("Run NO", grid), lots.Rows(j).Item("RUNNO"), True)
            grid.SetData(j + 1, get_Grid_index("Product ID", grid), lots.Rows(j).Item("PRODUCTID"), True)
            grid.SetData(j + 1, get_Grid_index("Product Name", grid), lots.Rows(j).Item("PRODUCTNAME"), True)
            grid.SetData(j + 1, get_Grid_index(stepCaption & " Process No", grid), lots.Rows(j).Item("PROCESS_NO"), True)
            grid.SetData(j + 1, get_Grid_index(stepCaption & " Process ID", grid), lots.Rows(j).Item("PROCESS_ID"), True)
            grid.SetData(j + 1, get_Grid_index(stepCaption & " Process Name", grid), lots.Rows(j).Item("PROCESS_NAME"), True)
            grid.SetData(j + 1, get_Grid_index("Orginal WIP", grid), lots.Rows(j).Item("WIP"), True)
            grid.SetData(j + 1, get_Grid_index("M/O Doc Type", grid), lots.Rows(j).Item("MO_DOCTYPE"), True)
            grid.SetData(j + 1, get_Grid_index("M/O Doc No", grid), lots.Rows(j).Item("MO_DOCNO"), True)
        Next j
    End Sub

    ''' <summary>
    ''' Ticks C/K on every data row of C1FlexGrid7, so Button34 then copies every found lot.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button35.Click
        Dim grow As Integer
        For grow = 1 To C1FlexGrid7.Rows.Count - 1
            C1FlexGrid7.SetData(grow, get_Grid_index("C/K", C1FlexGrid7), True, True)
        Next
    End Sub

    ''' <summary>
    ''' Closes the query panel without copying any lots or changing the header fields.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button33.Click
        Panel5.Visible = False
        TabControl1.Visible = True
    End Sub

    ''' <summary>
    ''' Copies the ticked lots from C1FlexGrid7 into C1FlexGrid1. The header fields here are filled
    ''' from the panel's TextBox32, TextBox33 and ComboBox16.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button34.Click
        ' Hides the panel, copies the header fields as in Button36_Click, and then rebuilds the
        ' grids' contents.
        Panel5.Visible = False
        TabControl1.Visible = True
        TextBox5.Text = Trim(TextBox32.Text)
        TextBox55.Text = Trim(TextBox33.Text)
        ComboBox2.Text = Trim(ComboBox16.Text)

        Dim ck, i_row, i_col As Integer

        ' C1FlexGrid1 and C1FlexGrid2 keep their row counts. In each data row, C/K is unticked and
        ' every column from index 2 onward is set to "", so no lot from an earlier copy remains.
        For i_row = 1 To C1FlexGrid1.Rows.Count - 1
            C1FlexGrid1.SetData(i_row, get_Grid_index("C/K", C1FlexGrid1), False, True)
            For i_col = 2 To C1FlexGrid1.Cols.Count - 1
                C1FlexGrid1.SetData(i_row, i_col, "", True)
            Next i_col
        Next i_row
        For i_row = 1 To C1FlexGrid2.Rows.Count - 1
            C1FlexGrid2.SetData(i_row, get_Grid_index("C/K", C1FlexGrid2), False, True)
            For i_col = 2 To C1FlexGrid2.Cols.Count - 1
                C1FlexGrid2.SetData(i_row, i_col, "", True)
            Next i_col
        Next

        ' ck is the next free row of C1FlexGrid1, so the ticked lots are packed from row 1 in
        ' their C1FlexGrid7 order. For example, ticked rows 2 and 5 land in rows 1 and 2.
        ck = 1
        For i_row = 1 To C1FlexGrid7.Rows.Count - 1
            ' Only rows whose C/K cell equals True are copied; unticked rows are skipped and do
            ' not advance ck.
            If C1FlexGrid7.GetData(i_row, get_Grid_index("C/K", C1FlexGrid7)) = True Then
                C1FlexGrid1.SetData(ck, get_Grid_index("C/K", C1FlexGrid1), True, True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Run NO", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Run NO", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Product ID", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Product ID", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Product Name", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Product Name", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Move In Process No", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Move In Process No", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Move In Process ID", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Move In Process ID", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("Move In Process Name", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Move In Process Name", C1FlexGrid7)), True)

                C1FlexGrid1.SetData(ck, get_Grid_index("Orginal WIP", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("Orginal WIP", C1FlexGrid7)), True)

                C1FlexGrid1.SetData(ck, get_Grid_index("M/O Doc Type", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("M/O Doc Type", C1FlexGrid7)), True)
                C1FlexGrid1.SetData(ck, get_Grid_index("M/O Doc No", C1FlexGrid1), C1FlexGrid7.GetData(i_row, get_Grid_index("M/O Doc No", C1FlexGrid7)), True)

                ck = ck + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The chosen start date is written as a four-digit year, a two-digit month and a two-digit
    ''' day, and the calendar is hidden.
    ''' </summary>
    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        Dim dt_day As String
        dt_day = e.Start.ToString("yyyyMMdd")
        MonthCalendar1.Visible = False
        ' TextBox71 receives the date only when fflag(4) is "1". The flag is then set to "A" in
        ' every case, so a later selection writes nothing unless the flag is set to "1" again.
        If fflag(4) = "1" Then
            TextBox71.Text = dt_day
        End If
        fflag(4) = "A"
    End Sub

    ''' <summary>
    ''' Builds the next document number of a type for the current system date, as the date prefix
    ''' followed by a four-character serial. The existing numbers with that prefix are read in
    ''' descending DOCNO order, so the first row holds the highest. Its last four characters are
    ''' passed to IncSNO, and only the last four characters of the result are kept. With no number
    ''' yet for that date, the serial is "0001".
    ''' </summary>
    Public Function get_DocNO_r(ByVal DocType As String) As String
        Dim sqlstr_d As String
        Dim oleDBd As eip.Class.DB.oleDB
        Dim ads1d As SqlDataReader
        sqlstr_d = "select * from SR_REQUISIT_M where DOCTYPE = '" + Replace(Trim(DocType), "'", "''") + "' and DOCNO like '" & GetSystemDate() & "%' Order by DOCNO Desc"
        oleDBd = New eip.Class.DB.oleDB(wipcon_site)
        ads1d = oleDBd.eipDR(sqlstr_d)
        ' Only the first row is read, and that is the highest DOCNO.
        If ads1d.Read Then
            get_DocNO_r = GetSystemDate() & Microsoft.VisualBasic.Right(IncSNO(Microsoft.VisualBasic.Right(ads1d.Item("DOCNO"), 4)), 4)
        Else
            get_DocNO_r = GetSystemDate() & "0001"
        End If
        ads1d.Close()
        ads1d = Nothing

        oleDBd.eipCloseConnect() '所有連線的指令都應該最後要關閉連線
        oleDBd = Nothing
    End Function

    ''' <summary>
    ''' GroupBox1's caption is passed to PrintGrid as the print document's name.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Prints the query results, the same data that To Excel exports.
        C1FlexGrid3.PrintGrid(GroupBox1.Text)
    End Sub

    Private Sub Panel6_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel6.Paint

    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub

    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged

    End Sub
End Class
