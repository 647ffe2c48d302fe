' Loads an existing document, identified by the type in ComboBox1 and the number in TextBox8, into
' the control for editing. The header row from V_TELROVAN_01 goes into text boxes and ComboBox2,
' the rows of V_TELROVAN_04 go into C1FlexGrid1, and the rows of V_TELROVAN_05 go into
' C1FlexGrid2, each ordered by its SNO columns. When fflag(3) is "E", the document's UDATE is
' checked against the EPI_WIP row of DAILYCLOSEDATE before editing is allowed. Pressing Enter in
' TextBox5 separately fills the operator name and shift from EMPLY_B.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports C1.Win.C1FlexGrid

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True when the caller may go on editing the loaded document. It returns False when
    ''' the header row is missing, or when the close-date check rejects the document. In the
    ''' rejected case the header fields and both grids are still filled. If no DAILYCLOSEDATE row
    ''' exists, the function leaves early with its result still True, and the fields after UDATE and
    ''' both grids are not filled.
    ''' </summary>
    Private Function Edit_Mode_date_get() As Boolean
        Dim oAtmDB, oDB1 As eip.Class.DB.oleDB
        Dim sSql As String
        Dim objRDR1, objRDR4 As SqlDataReader
        Dim wtype As String
        Dim wno As String
        ' The type and number are captured before ClearData and written back afterwards. This way
        ' the lookup below always uses the keys the user entered, whatever ClearData does to these
        ' two controls.
        wtype = ComboBox1.Text
        wno = TextBox8.Text
        ClearData()
        ComboBox1.Text = wtype
        TextBox8.Text = wno

        '顯示資料.
        sSql = "select * from  dbo.V_TELROVAN_01" & _
        " where DOCTYPE = '" & Replace(Trim(get_filit(ComboBox1.Text, 0)), "'", "''") & "'" & _
         " and DOCNO = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'"
        ' The SQL text above embeds the keys after doubling single quotes, so a number such as O'1
        ' is sent as 'O''1'. oAtmDB serves only the close-date query, which runs while objRDR1 is
        ' still open on oDB1.
        oDB1 = New eip.Class.DB.oleDB(wipcon_site)
        oAtmDB = New eip.Class.DB.oleDB(wipcon_site)
        objRDR1 = oDB1.eipDR(sSql)
        ' True is the default. Only the two explicit failure branches below change it.
        Edit_Mode_date_get = True
        With objRDR1
            If .Read Then
                ' ComboBox1 is rebuilt as "DOCTYPE,DOCNAME,TYPECODE", for example "A1,Move,07".
                ' The later queries call get_filit(ComboBox1.Text, 0) on this rebuilt text, so
                ' DOCTYPE must stay the first comma-separated part.
                ComboBox1.Text = Trim(objRDR1.Item("DOCTYPE") & "," & Trim(objRDR1.Item("DOCNAME")) & "," & Trim(objRDR1.Item("TYPECODE")))
                ' After a successful load the key controls can no longer be changed, which keeps
                ' the grids tied to this document number.
                TextBox8.ReadOnly = True
                ComboBox1.Enabled = False
                'key value start...
                If Not IsDBNull(objRDR1.Item("UDATE")) Then TextBox71.Text = objRDR1.Item("UDATE")
                ' The close-date check runs only after UDATE has been copied into TextBox71,
                ' because the comparison reads that text box rather than the reader.
                If fflag(3) = "E" Then
                    sSql = "select Top 1 *  from DAILYCLOSEDATE where CAT = 'EPI_WIP'"
                    objRDR4 = oAtmDB.eipDR(sSql)
                    sSql = ""
                    If objRDR4.Read Then
                        sSql = objRDR4.Item("C_DATE")
                        ' Both sides are strings, so this compares character by character, not by
                        ' calendar. It matches date order only when both values share one
                        ' fixed-width, year-first format. A UDATE equal to the close date also
                        ' counts as closed.
                        If Trim(TextBox71.Text) <= sSql Then
                            MsgBox(getMessage("00009"))
                            ' Loading is not stopped here. Only the result becomes False, and the
                            ' remaining fields and grids are still filled below.
                            Edit_Mode_date_get = False
                            objRDR4.Close()
                            objRDR4 = Nothing
                        End If
                    Else
                        ' With no close-date row, message 00010 is shown, both readers and
                        ' connections are closed, and the function returns before the rest of the
                        ' header and the grids are loaded.
                        MsgBox(getMessage("00010"))
                        objRDR4.Close()
                        objRDR1.Close()
                        objRDR1 = Nothing
                        objRDR4 = Nothing
                        oAtmDB.eipCloseConnect()
                        oDB1.eipCloseConnect()
                        Exit Function
                    End If
                End If
                ' Each column is copied only when it is not DBNull. A null column leaves its
                ' control as it was after ClearData.
                If Not IsDBNull(objRDR1.Item("UTIME")) Then TextBox4.Text = objRDR1.Item("UTIME")
                If Not IsDBNull(objRDR1.Item("USERID")) Then TextBox9.Text = objRDR1.Item("USERID")
                If Not IsDBNull(objRDR1.Item("USERNAME")) Then TextBox39.Text = objRDR1.Item("USERNAME")
                If Not IsDBNull(objRDR1.Item("OPID")) Then TextBox5.Text = objRDR1.Item("OPID")
                If Not IsDBNull(objRDR1.Item("OPUSERNAME")) Then TextBox55.Text = objRDR1.Item("OPUSERNAME")
                If Not IsDBNull(objRDR1.Item("SHIFTID")) Then ComboBox2.Text = objRDR1.Item("SHIFTID")
                If Not IsDBNull(objRDR1.Item("MEMO")) Then TextBox7.Text = objRDR1.Item("MEMO")
                If Not IsDBNull(objRDR1.Item("REQUISITE_DOC")) Then TextBox43.Text = objRDR1.Item("REQUISITE_DOC")
                If Not IsDBNull(objRDR1.Item("NG_INVENTORY_DOC")) Then TextBox11.Text = objRDR1.Item("NG_INVENTORY_DOC")
                If Not IsDBNull(objRDR1.Item("OUT_INVENTORY_DOC")) Then TextBox3.Text = objRDR1.Item("OUT_INVENTORY_DOC")
                If Not IsDBNull(objRDR1.Item("NG_WAREHOUSE_ID")) Then TextBox10.Text = objRDR1.Item("NG_WAREHOUSE_ID")
                If Not IsDBNull(objRDR1.Item("OUT_WAREHOUSE_ID")) Then TextBox1.Text = objRDR1.Item("OUT_WAREHOUSE_ID")
                If Not IsDBNull(objRDR1.Item("SR_REQUISITE_DOC")) Then TextBox49.Text = objRDR1.Item("SR_REQUISITE_DOC")

                ' objRDR1 is closed before oDB1 runs the next query, so the detail reader gets the
                ' connection to itself.
                objRDR1.Close()
                objRDR1 = Nothing
                sSql = "select * from dbo.V_TELROVAN_04" & _
                " where DOCTYPE = '" & Replace(Trim(get_filit(ComboBox1.Text, 0)), "'", "''") & "'" & _
                " and DOCNO = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'" & _
                " order by SNO1"
                objRDR1 = oDB1.eipDR(sSql)
                ' The C/K check column is shown grey and made read-only on an existing document.
                ' Every loaded row also gets False in this column.
                C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
                C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).AllowEditing = False
                Dim i As Integer = 0
                ' Data rows start at grid row 1, because row 0 holds the column headers. Each
                ' column index comes from get_Grid_index with the column's label, so a label must
                ' match the grid's caption exactly.
                While objRDR1.Read
                    C1FlexGrid1.SetData(i + 1, get_Grid_index("C/K", C1FlexGrid1), False, True)
                    If Not IsDBNull(objRDR1.Item("RUNNO")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Run NO", C1FlexGrid1), objRDR1.Item("RUNNO"), True)
                    If Not IsDBNull(objRDR1.Item("PRODUCTID")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Product ID", C1FlexGrid1), objRDR1.Item("PRODUCTID"), True)
                    If Not IsDBNull(objRDR1.Item("PRODUCTNAME")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Product Name", C1FlexGrid1), objRDR1.Item("PRODUCTNAME"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSNO")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move In Process No", C1FlexGrid1), objRDR1.Item("MOVEIN_PROCESSNO"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSID")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move In Process ID", C1FlexGrid1), objRDR1.Item("MOVEIN_PROCESSID"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSNAME")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move In Process Name", C1FlexGrid1), objRDR1.Item("MOVEIN_PROCESSNAME"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSNO")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move Out Process No", C1FlexGrid1), objRDR1.Item("MOVEOUT_PROCESSNO"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSID")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move Out ProcessID", C1FlexGrid1), objRDR1.Item("MOVEOUT_PROCESSID"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSNAME")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Move Out Process Name", C1FlexGrid1), objRDR1.Item("MOVEOUT_PROCESSNAME"), True)
                    If Not IsDBNull(objRDR1.Item("MO_DOCTYPE")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("M/O Doc Type", C1FlexGrid1), objRDR1.Item("MO_DOCTYPE"), True)
                    If Not IsDBNull(objRDR1.Item("MO_DOCNO")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("M/O Doc No", C1FlexGrid1), objRDR1.Item("MO_DOCNO"), True)
                    If Not IsDBNull(objRDR1.Item("ORIGINAL_WIP")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Orginal WIP", C1FlexGrid1), objRDR1.Item("ORIGINAL_WIP"), True)
                    If Not IsDBNull(objRDR1.Item("INQTY")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("In Qty", C1FlexGrid1), objRDR1.Item("INQTY"), True)
                    If Not IsDBNull(objRDR1.Item("OUTQTY")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Out Qty", C1FlexGrid1), objRDR1.Item("OUTQTY"), True)
                    If Not IsDBNull(objRDR1.Item("NG")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("NG", C1FlexGrid1), objRDR1.Item("NG"), True)
                    If Not IsDBNull(objRDR1.Item("BALANCE")) Then C1FlexGrid1.SetData(i + 1, get_Grid_index("Balance", C1FlexGrid1), objRDR1.Item("BALANCE"), True)
                    i = i + 1
                End While
                ' The row count is cut to header plus records read. For example, 3 records fill
                ' rows 1 to 3 and leave 4 rows. No records leave only the header row, which also
                ' drops any rows from an earlier load.
                C1FlexGrid1.Rows.Count = i + 1
                objRDR1.Close()
                objRDR1 = Nothing
                ' The second grid gets the same read-only grey C/K column before it is filled.
                C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
                C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).AllowEditing = False

                sSql = "select * from dbo.V_TELROVAN_05" & _
                " where DOCTYPE = '" & Replace(Trim(get_filit(ComboBox1.Text, 0)), "'", "''") & "'" & _
                " and DOCNO = '" & Replace(Trim(TextBox8.Text), "'", "''") & "'" & _
                " order by SNO1,SNO2"
                ' The second grid's rows come ordered by SNO1 and then SNO2, so lines with the
                ' same SNO1 stay together.
                objRDR1 = oDB1.eipDR(sSql)
                i = 0
                While objRDR1.Read
                    C1FlexGrid2.SetData(i + 1, get_Grid_index("C/K", C1FlexGrid2), False, True)
                    ' SNO1 and SNO2 are written without a DBNull check, unlike every other column
                    ' in this loop.
                    C1FlexGrid2.SetData(i + 1, get_Grid_index("SNO-1", C1FlexGrid2), objRDR1.Item("SNO1"), True)
                    C1FlexGrid2.SetData(i + 1, get_Grid_index("SNO-2", C1FlexGrid2), objRDR1.Item("SNO2"), True)
                    If Not IsDBNull(objRDR1.Item("RUNNO")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Run NO", C1FlexGrid2), objRDR1.Item("RUNNO"), True)
                    If Not IsDBNull(objRDR1.Item("PRODUCTID")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Product ID", C1FlexGrid2), objRDR1.Item("PRODUCTID"), True)
                    If Not IsDBNull(objRDR1.Item("PRODUCTNAME")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Product Name", C1FlexGrid2), objRDR1.Item("PRODUCTNAME"), True)
                    If Not IsDBNull(objRDR1.Item("WAFERID")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Wafer ID", C1FlexGrid2), objRDR1.Item("WAFERID"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSNO")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move In Process No", C1FlexGrid2), objRDR1.Item("MOVEIN_PROCESSNO"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSID")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move In Process ID", C1FlexGrid2), objRDR1.Item("MOVEIN_PROCESSID"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEIN_PROCESSNAME")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move In Process Name", C1FlexGrid2), objRDR1.Item("MOVEIN_PROCESSNAME"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSNO")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move Out Process No", C1FlexGrid2), objRDR1.Item("MOVEOUT_PROCESSNO"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSID")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move Out Process ID", C1FlexGrid2), objRDR1.Item("MOVEOUT_PROCESSID"), True)
                    If Not IsDBNull(objRDR1.Item("MOVEOUT_PROCESSNAME")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Move Out Process Name", C1FlexGrid2), objRDR1.Item("MOVEOUT_PROCESSNAME"), True)
                    If Not IsDBNull(objRDR1.Item("MO_DOCTYPE")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("M/O Doc Type", C1FlexGrid2), objRDR1.Item("MO_DOCTYPE"), True)
                    If Not IsDBNull(objRDR1.Item("MO_DOCNO")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("M/O Doc No", C1FlexGrid2), objRDR1.Item("MO_DOCNO"), True)
                    If Not IsDBNull(objRDR1.Item("ORIGINAL_WIP")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Orginal WIP", C1FlexGrid2), objRDR1.Item("ORIGINAL_WIP"), True)
                    If Not IsDBNull(objRDR1.Item("INQTY")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("In Qty", C1FlexGrid2), objRDR1.Item("INQTY"), True)
                    If Not IsDBNull(objRDR1.Item("OUTQTY")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Out Qty", C1FlexGrid2), objRDR1.Item("OUTQTY"), True)
                    If Not IsDBNull(objRDR1.Item("NG")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("NG", C1FlexGrid2), objRDR1.Item("NG"), True)
                    If Not IsDBNull(objRDR1.Item("BALANCE")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("Balance", C1FlexGrid2), objRDR1.Item("BALANCE"), True)

                    ' These four columns exist only in the second grid; the first grid has no
                    ' counterpart.
                    If Not IsDBNull(objRDR1.Item("FMCODE")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("F/M Code", C1FlexGrid2), objRDR1.Item("FMCODE"), True)
                    If Not IsDBNull(objRDR1.Item("FM_NAME")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("F/M Name", C1FlexGrid2), objRDR1.Item("FM_NAME"), True)
                    If Not IsDBNull(objRDR1.Item("EPI_CHECK")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("EPI_CHECK", C1FlexGrid2), objRDR1.Item("EPI_CHECK"), True)
                    If Not IsDBNull(objRDR1.Item("MATERIALID")) Then C1FlexGrid2.SetData(i + 1, get_Grid_index("MATERIALID", C1FlexGrid2), objRDR1.Item("MATERIALID"), True)
                    i = i + 1
                End While
                ' The same trimming rule as the first grid applies: the count is the number of
                ' records plus the header row.
                C1FlexGrid2.Rows.Count = i + 1
                objRDR1.Close()
                objRDR1 = Nothing
                ' Both connections are closed only after both grids are filled, which ends the
                ' successful path.
                oDB1.eipCloseConnect()
                oAtmDB.eipCloseConnect()
            Else
                '資料已刪除.不可再修改...
                MsgBox(getMessage("00004"))
                ' No header row means the document no longer exists. Message 00004 is shown, the
                ' function returns False, and the form keeps only what ClearData left plus the two
                ' restored keys.
                Edit_Mode_date_get = False
                objRDR1.Close()
                objRDR1 = Nothing
                oDB1.eipCloseConnect()
                oAtmDB.eipCloseConnect()
            End If
        End With

    End Function

    ''' <summary>
    ''' Only the Enter key triggers the lookup; any other key passes through to the text box
    ''' unchanged.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim oAtmDB As eip.Class.DB.oleDB
            Dim sSql As String
            Dim objRDR1 As SqlDataReader


            ' The typed employee id is trimmed and its single quotes are doubled before it goes
            ' into the SQL text, the same as in the document queries.
            sSql = "select * from EMPLY_B where EMP_ID = '" & Replace(Trim(TextBox5.Text), "'", "''") & "'"
            oAtmDB = New eip.Class.DB.oleDB(wipcon_site)
            objRDR1 = oAtmDB.eipDR(sSql)
            ' Only the first matching employee row is read. If no row matches, the name and shift
            ' controls keep their current values.
            If objRDR1.HasRows Then
                objRDR1.Read()
                TextBox55.Text = objRDR1("EMP_NAME")
                ' The shift is taken from the employee record, so it overwrites any shift loaded
                ' earlier from the document header.
                ComboBox2.Text = objRDR1("SHIFT_ID")
            End If
            objRDR1.Close()
            objRDR1 = Nothing
            ' The reader is closed before the connection, and both references are cleared on every
            ' path after the query.
            oAtmDB.eipCloseConnect()
            oAtmDB = Nothing
        End If
    End Sub

End Class
