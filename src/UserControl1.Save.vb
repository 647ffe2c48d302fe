Imports eip.Class
Imports eip.Class.DB
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Saves the move document. After the date, time and grid checks, fflag(3) = "I" inserts a new
    ''' document and fflag(3) = "E" undoes and rewrites the stored one. Each path writes through one
    ''' oleDBtrans transaction, which is committed at the end or rolled back on any exception. With
    ''' any other fflag(3) value the method ends after the checks. No statement in this method
    ''' writes before its transaction starts, so a stop at any check leaves the database as it was.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Trim(TextBox71.Text) = "" Then
            MsgBox(getMessage("00011"))
            TextBox71.Focus()
            Exit Sub
        End If
        ' check_date and check_time return False to stop the save. The time is checked only when
        ' TextBox4 is not empty, so an empty time is saved as an empty string.
        If Not check_date(Trim(TextBox71.Text)) Then Exit Sub
        If Trim(TextBox4.Text) <> "" Then
            If Not check_time(Trim(TextBox4.Text)) Then Exit Sub
        End If
        ' cacl runs before any grid cell is read, so every check and statement below sees the
        ' grids as cacl leaves them.
        Call cacl()

        Dim yy As Integer

        Dim jj As Integer
        Dim tflag1 As Integer = 0
        ' tflag1 counts the run rows in C1FlexGrid1 whose C/K cell trims to "True"; only the check
        ' after the next loop reads it.
        For jj = 0 To C1FlexGrid1.Rows.Count - 1
            If Trim(C1FlexGrid1.GetData(jj, get_Grid_index("C/K", C1FlexGrid1))) = "True" Then
                tflag1 = tflag1 + 1
            End If
        Next
        Dim zz As Integer = 0
        ' Each checked wafer row in C1FlexGrid2 must share its Run NO with a checked row of
        ' C1FlexGrid1, or the save stops with message 10009. For example, a checked wafer of run
        ' R1 while only run R2 is checked leaves tcheck at "F". zz counts the checked wafer rows.
        For jj = 1 To C1FlexGrid2.Rows.Count - 1
            If Trim(C1FlexGrid2.GetData(jj, get_Grid_index("C/K", C1FlexGrid2))) = "True" Then
                zz = zz + 1
                Dim tcheck As String
                tcheck = "F"
                For yy = 1 To C1FlexGrid1.Rows.Count - 1
                    If C1FlexGrid1.GetData(yy, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                        If Trim(C1FlexGrid2.GetData(jj, get_Grid_index("Run NO", C1FlexGrid2))) = Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) Then
                            tcheck = "T"
                        End If
                    End If
                Next
                If tcheck = "F" Then
                    MsgBox(getMessage("10009"))
                    Exit Sub
                End If
            End If
        Next
        ' Checked runs with no checked wafer stop the save with message 10010; with nothing
        ' checked in either grid, this check passes.
        If zz = 0 And tflag1 > 0 Then
            MsgBox(getMessage("10010"))
            Exit Sub
        End If

        Dim tmp_xx As String
        ' An empty document type stops the save with message 00007 before get_filit reads
        ' ComboBox1.
        If ComboBox1.Text = "" Then
            MsgBox(getMessage("00007"))
            Exit Sub
        End If

        ' tmp_xx is get_filit's value for ComboBox1 at index 2, trimmed. "D1", "D2" and "D3"
        ' choose the checks below and the WIP updates in both save paths; with any other value the
        ' document rows are written with no WIP update. Each later use reads it again from
        ' ComboBox1.
        tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
        ' For D3, each checked wafer row needs an EPI_CHECK value (message 10011). When Out Qty
        ' converts to a non-zero decimal, an EPI_CHECK of N or Z in either case stops the save
        ' with 10012. An Out Qty that fails to convert, such as an empty or non-numeric cell, also
        ' stops it with 10012. An Out Qty of 0 passes with any non-empty EPI_CHECK.
        If tmp_xx = "D3" Then
            Dim tqty As Decimal
            For jj = 1 To C1FlexGrid2.Rows.Count - 1
                If Trim(C1FlexGrid2.GetData(jj, get_Grid_index("C/K", C1FlexGrid2))) = "True" Then
                    If Trim(C1FlexGrid2.GetData(jj, get_Grid_index("EPI_CHECK", C1FlexGrid2))) = "" Then
                        MsgBox(getMessage("10011"))
                        Exit Sub
                    End If
                    Try
                        tqty = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(jj, get_Grid_index("Out Qty", C1FlexGrid2))))
                        If tqty <> 0 Then
                            If Trim(C1FlexGrid2.GetData(jj, get_Grid_index("EPI_CHECK", C1FlexGrid2))).ToUpper = "N" Or Trim(C1FlexGrid2.GetData(jj, get_Grid_index("EPI_CHECK", C1FlexGrid2))).ToUpper = "Z" Then
                                MsgBox(getMessage("10012"))
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(getMessage("10012"))
                        Exit Sub
                    End Try
                End If
            Next jj
        End If
        ' For D1, each checked run row must name its Move In Process No, because the D1 updates
        ' below find the EPI_WIP_RUNNO_S row by it (message 10013).
        If tmp_xx = "D1" Then
            For jj = 1 To C1FlexGrid1.Rows.Count - 1
                If Trim(C1FlexGrid1.GetData(jj, get_Grid_index("C/K", C1FlexGrid1))) = "True" Then
                    If Trim(C1FlexGrid1.GetData(jj, get_Grid_index("Move In Process No", C1FlexGrid1))) = "" Then
                        MsgBox(getMessage("10013"))
                        Exit Sub
                    End If
                End If
            Next jj
        End If
        ' Add path: it runs its database checks, takes a new document number, then writes the
        ' header, the optional requisition, the details and the WIP changes in one transaction.
        If fflag(3) = "I" Then
            Dim ssql As String
            Dim ooDB As oleDB
            Dim doc_str As String
            ooDB = New oleDB(wipcon_site)
            Dim doc_flag As String = ""
            ' Reads the FLAG of the chosen document type from DOCTYPE_M. When no row exists,
            ' doc_flag stays empty, which turns off the requisition block further down.
            ssql = "select * from DOCTYPE_M where DOCTYPE = '" + Trim(get_filit(ComboBox1.Text, 0)) + "'"
            Dim odr As SqlDataReader = ooDB.eipDR(ssql)
            ' Only the first DOCTYPE_M row is read; the reader is closed before ooDB is used
            ' again.
            If odr.HasRows Then
                odr.Read()
                doc_flag = odr("FLAG")
            End If
            odr.Close()
            odr = Nothing
            ' Except for D1, a checked wafer is refused when V_TELROVAN_12 has a row for the same
            ' M/O document, run, wafer and move-in process with neither ENGDATA_ID nor
            ' ENGCONFIRM_DATE set. The message names the run and the wafer. This runs before the
            ' transaction, and the reader is closed on both ways out.
            If Trim(get_filit(ComboBox1.Text, 2)) <> "D1" Then
                For yy = 1 To C1FlexGrid2.Rows.Count - 1
                    If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("C/K", C1FlexGrid2))) = "True" Then
                        ssql = "select * from dbo.V_TELROVAN_12 where (ENGDATA_ID = '' or ENGDATA_ID is Null) and (ENGCONFIRM_DATE = '' or ENGCONFIRM_DATE is Null) and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "' and RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "'"
                        odr = ooDB.eipDR(ssql)
                        If odr.HasRows Then
                            MsgBox(getMessage("10005") & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & getMessage("10006") & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))))
                            odr.Close()
                            odr = Nothing
                            Exit Sub
                        End If
                        odr.Close()
                        odr = Nothing
                    End If
                Next yy
            End If
            ' The number from get_DocNO replaces TextBox8, and every statement from here on takes
            ' DOCNO from TextBox8. The header, the details, the WIP stamps and the requisition
            ' links therefore all carry this number.
            doc_str = get_DocNO(Trim(get_filit(ComboBox1.Text, 0)))
            If TextBox8.Text <> doc_str Then
                TextBox8.Text = doc_str
            End If
            ' eipTranCommand starts the transaction before the Try, so every eipExec inside the
            ' Try belongs to it and the Catch can roll all of them back.
            Dim ingDB As New oleDBtrans(wipcon_site)
            Dim eipstring As String
            ingDB.eipTranCommand()
            Try
                eipstring = "insert EPI_MOVEINOUT_M (DOCTYPE,DOCNO,UDATE,UTIME,USERID,OUT_WAREHOUSE_ID,NG_WAREHOUSE_ID,OPID,SHIFTID,REQUISITE_DOC,OUT_INVENTORY_DOC,NG_INVENTORY_DOC,MEMO) values(@DOCTYPE,@DOCNO,@UDATE,@UTIME,@USERID,@OUT_WAREHOUSE_ID,@NG_WAREHOUSE_ID,@OPID,@SHIFTID,@REQUISITE_DOC,@OUT_INVENTORY_DOC,@NG_INVENTORY_DOC,@MEMO)"
                ' The header is inserted first, with named parameters from header_parameters and
                ' TextBox7 as its memo; the later update of EPI_MOVEINOUT_M needs this row to
                ' exist.
                ingDB.eipExec(eipstring, header_parameters(Trim(TextBox7.Text)))

                'edit 2006/3/22-------------------------------------------
                ssql = Trim(get_filit(ComboBox1.Text, 2))
                ' A D1 save whose type has a FLAG and that names an M/O document in TextBox43 also
                ' issues a requisition. TextBox43 is split on "-": "R1-000123" gives DOCTYPE R1
                ' and DOCNO 000123, and any further parts are ignored. Text with no "-" has no
                ' second part, so the index error reaches the Catch and the whole save is rolled
                ' back.
                If Trim(ssql) = "D1" AndAlso Trim(doc_flag) <> "" AndAlso Trim(TextBox43.Text) <> "" Then
                    Dim rr_array As String() = TextBox43.Text.Split("-"c)
                    ssql = "select * from dbo.V_TELROVAN_14 where DOCTYPE = '" & Trim(rr_array(0)) & "' and DOCNO = '" & Trim(rr_array(1)) & "'"
                    ' Each V_TELROVAN_14 row for that M/O document becomes one requisition line;
                    ' with no rows nothing is written for the requisition and the save goes on.
                    odr = ooDB.eipDR(ssql)
                    If odr.HasRows Then

                        odr.Read()
                        ' get_DocNO_r gives the requisition number for the FLAG type. FLAG-number
                        ' is then written to EPI_MOVEINOUT_M.SR_REQUISITE_DOC and to the OUTDOC of
                        ' each stock row it moves.
                        Dim requis_docno As String = get_DocNO_r(Trim(doc_flag))
                        ' The requisition header copies the M/O document, product and factory from
                        ' the first row read, and records the move document as "DOCTYPE-DOCNO" in
                        ' MOVEINDOC.
                        eipstring = "insert SR_REQUISIT_M (DOCTYPE,DOCNO,MO_DOCTYPE,MO_DOCNO,UDATE,UTIME,USERID,MOVEINDOC,MEMO,PRODUCTID,PRODUCTNAME,FACTORYID) values ('" & Trim(doc_flag) & "','" & Trim(requis_docno) & "','" & Trim(odr("DOCTYPE")) & "','" & Trim(odr("DOCNO")) & "','"
                        eipstring = eipstring & Trim(TextBox71.Text) & "','" & Trim(TextBox4.Text) & "','" & Trim(TextBox9.Text) & "','" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "','','" & Trim(odr("PRODUCTID")) & "','" & Trim(odr("PRODUCTNAME")) & "','" & Trim(odr("FACTORYID")) & "')"

                        ' TextBox48 collects each statement sent, after "---" here and after "==="
                        ' in the edit path, as a running trace on the form.
                        TextBox48.Text = TextBox48.Text & "---" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_MOVEINOUT_M set SR_REQUISITE_DOC = '" & Trim(doc_flag) & "-" & Trim(requis_docno) & "' where DOCTYPE = '" & Trim(get_filit(ComboBox1.Text, 0)) & "' and DOCNO = '" & Trim(TextBox8.Text) & "'"
                        TextBox48.Text = TextBox48.Text & "---" & eipstring
                        ingDB.eipExec(eipstring)
                        Dim ssno As String
                        ' Lines are numbered from "0001", and each later line takes IncSNO of the
                        ' number before it.
                        ssno = "0001"
                        eipstring = "insert SR_REQUISIT_D (DOCTYPE,DOCNO,SNO,M_LOTNO,WAREHOUSEID,PRODUCTID,LOT,QTY) values ('" & Trim(doc_flag) & "','" & Trim(requis_docno) & "','" & Trim(ssno) & "','"
                        ' A null M_LOT or WAREHOUSEID is written as an empty string. M_LOT goes
                        ' into both M_LOTNO and LOT, and QTY is written unquoted, as a number.
                        If Not IsDBNull(odr("M_LOT")) Then eipstring = eipstring & Trim(odr("M_LOT")) & "','" Else eipstring = eipstring & "','"
                        If Not IsDBNull(odr("WAREHOUSEID")) Then eipstring = eipstring & Trim(odr("WAREHOUSEID")) & "','" Else eipstring = eipstring & "','"
                        eipstring = eipstring & Trim(odr("PRODUCTID")) & "','"
                        If Not IsDBNull(odr("M_LOT")) Then eipstring = eipstring & Trim(odr("M_LOT")) & "'," Else eipstring = eipstring & "',"
                        eipstring = eipstring & Trim(odr("QTY")) & ")"
                        TextBox48.Text = TextBox48.Text & "---" & eipstring
                        ingDB.eipExec(eipstring)

                        ' The stock row with the same lot, warehouse and product moves QTY from
                        ' WIP to OUTQTY: with QTY 25, OUTQTY 100 and WIP 40 become 125 and 15.
                        ' ToString turns a null lot or warehouse into an empty string here.
                        eipstring = "update SR_WH_S set OUTQTY = OUTQTY + " & Trim(odr("QTY")) & ",OUTDOC = '" & Trim(doc_flag) & "-" & Trim(requis_docno) & "',WIP = WIP - " & Trim(odr("QTY")) & "  where M_LOTNO= '" & Trim(odr("M_LOT").ToString()) & "' and WAREHOUSEID = '" & Trim(odr("WAREHOUSEID").ToString()) & "' and PRODUCTID = '" & Trim(odr("PRODUCTID")) & "'"
                        TextBox48.Text = TextBox48.Text & "---" & eipstring
                        ingDB.eipExec(eipstring)

                        ' The first row was read at the top of this block, so the loop starts at
                        ' the second row, and each row is written once with the same line and
                        ' stock steps.
                        While odr.Read
                            ssno = IncSNO(ssno)
                            eipstring = "insert SR_REQUISIT_D (DOCTYPE,DOCNO,SNO,M_LOTNO,WAREHOUSEID,PRODUCTID,LOT,QTY) values ('" & Trim(doc_flag) & "','" & Trim(requis_docno) & "','" & Trim(ssno) & "','"
                            If Not IsDBNull(odr("M_LOT")) Then eipstring = eipstring & Trim(odr("M_LOT")) & "','" Else eipstring = eipstring & "','"
                            If Not IsDBNull(odr("WAREHOUSEID")) Then eipstring = eipstring & Trim(odr("WAREHOUSEID")) & "','" Else eipstring = eipstring & "','"
                            eipstring = eipstring & Trim(odr("PRODUCTID")) & "','"
                            If Not IsDBNull(odr("M_LOT")) Then eipstring = eipstring & Trim(odr("M_LOT")) & "'," Else eipstring = eipstring & "',"
                            eipstring = eipstring & Trim(odr("QTY")) & ")"
                            TextBox48.Text = TextBox48.Text & "---" & eipstring
                            ingDB.eipExec(eipstring)

                            eipstring = "update SR_WH_S set OUTQTY = OUTQTY + " & Trim(odr("QTY")) & ",OUTDOC = '" & Trim(doc_flag) & "-" & Trim(requis_docno) & "',WIP = WIP - " & Trim(odr("QTY")) & "  where M_LOTNO= '" & Trim(odr("M_LOT").ToString()) & "' and WAREHOUSEID = '" & Trim(odr("WAREHOUSEID").ToString()) & "' and PRODUCTID = '" & Trim(odr("PRODUCTID")) & "'"
                            TextBox48.Text = TextBox48.Text & "---" & eipstring
                            ingDB.eipExec(eipstring)
                        End While
                        ' The M/O document named in TextBox43 is linked to this move document; the
                        ' edit path clears this link again.
                        eipstring = "update EPI_MO_M set MOVEIN_DOCNO = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "' where DOCTYPE = '" & Trim(rr_array(0)) & "' and DOCNO = '" & Trim(rr_array(1)) & "'"
                        TextBox48.Text = TextBox48.Text & "---" & eipstring
                        ingDB.eipExec(eipstring)
                    End If
                    ' The reader is closed whether or not V_TELROVAN_14 returned rows.
                    odr.Close()
                    odr = Nothing
                End If
                '-----------------------------


                For yy = 1 To C1FlexGrid1.Rows.Count - 1
                    If C1FlexGrid1.GetData(yy, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                        eipstring = "insert EPI_MOVEINOUT_RUNNO_D (DOCTYPE,DOCNO,SNO1,RUNNO,PRODUCTID,PRODUCTNAME,MOVEIN_PROCESSNO,MOVEIN_PROCESSID,MOVEOUT_PROCESSNO,MOVEOUT_PROCESSID,MO_DOCTYPE,MO_DOCNO,ORIGINAL_WIP,INQTY,OUTQTY,NG,BALANCE) values('" & Trim(get_filit(ComboBox1.Text, 0)) & "','" & Trim(TextBox8.Text) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("SNO-1", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Product ID", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Product Name", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process ID", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out ProcessID", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "',"
                        ' Empty quantity cells are set to "0" in the grid itself before their
                        ' values are added, since an empty number would leave ",," in the VALUES
                        ' list. The grid keeps these zeros after the save.
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("NG", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Balance", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Balance", C1FlexGrid1), "0", True)
                        End If
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1))) & "," & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1))) & "," & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Balance", C1FlexGrid1))) & ")"
                        ingDB.eipExec(eipstring)

                        ' D1 adds In Qty, Out Qty and NG to the run's row at its Move In Process
                        ' No, then sets WIP and the move-in stamps in a second statement. The
                        ' split is needed because SQL Server reads every SET expression from the
                        ' row as it was before the statement, so a single statement would compute
                        ' WIP from the old counts. With INQTY, OUTQTY and NG all 0 and an In Qty
                        ' of 25, INQTY becomes 25 and then WIP becomes 25.
                        tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                        If tmp_xx = "D1" Then
                            eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) & ",OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D2" Then
                            eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D3" Then
                            eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                        End If                                                                                           'new add 2005/12/08
                    End If
                Next yy

                'fc requisite_doc update
                tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                ' For D1, the requisition document named in TextBox43 gets this move document as
                ' its MOVEINDOC; get_filitB takes the type and number from TextBox43.
                If tmp_xx = "D1" And Trim(TextBox43.Text) <> "" Then
                    eipstring = "update EPI_REQUISIT_M set MOVEINDOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "' where DOCTYPE = '" & get_filitB(TextBox43.Text, 0) & "' and DOCNO = '" & get_filitB(TextBox43.Text, 1) & "'"
                    ingDB.eipExec(eipstring)
                End If

                ' Checked wafer rows follow the same scheme as the run rows, on EPI_WIP_WAFERID_S
                ' and with WAFERID in every key. Their VALUES list follows the insert's column
                ' order, with the quantities before MO_DOCTYPE, MO_DOCNO and MATERIALID.
                For yy = 1 To C1FlexGrid2.Rows.Count - 1
                    If C1FlexGrid2.GetData(yy, get_Grid_index("C/K", C1FlexGrid2)) = True Then
                        eipstring = "insert EPI_MOVEINOUT_WAFERID_D (DOCTYPE,DOCNO,SNO1,RUNNO,SNO2,WAFERID,PRODUCTID,PRODUCTNAME,MOVEIN_PROCESSNO,MOVEIN_PROCESSID,MOVEOUT_PROCESSNO,MOVEOUT_PROCESSID,FMCODE,ORIGINAL_WIP,INQTY,OUTQTY,NG,BALANCE,MO_DOCTYPE,MO_DOCNO,MATERIALID) values('" & Trim(get_filit(ComboBox1.Text, 0)) & "','" & Trim(TextBox8.Text) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("SNO-1", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("SNO-2", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "','"
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("In Qty", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Out Qty", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("NG", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Balance", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Balance", C1FlexGrid2), "0", True)
                        End If
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Product ID", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Product Name", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process ID", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process ID", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("F/M Code", C1FlexGrid2))) & "'," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Balance", C1FlexGrid2))) & ",'"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("MATERIALID", C1FlexGrid2))) & "')"
                        ingDB.eipExec(eipstring)

                        tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                        If tmp_xx = "D1" Then
                            ' The D1 wafer update uses the same two-statement order as the run
                            ' update, so WIP is computed from the new counts.
                            eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) & ",OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D2" Then
                            eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            ' For D2 the wafer's Out Qty is added to INQTY on its row at Move Out
                            ' Process No, and the statement after it sets that row's WIP from the
                            ' new counts.
                            eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D3" Then
                            eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                        End If

                    End If
                Next yy
                ' The commit comes only after every statement has run; OpEnabled(False) and
                ' message 00003 follow only a commit.
                ingDB.eipCommit()
                OpEnabled(False)
                MsgBox(getMessage("00003"))

            Catch ex As Exception
                'rollBack
                ingDB.eipRollBack()
                ' Any exception, whether from a statement, a grid cell or a split, rolls back
                ' every write of this save. The sub then leaves with fflag(3) still "I", so the
                ' document can be saved again.
                MsgBox(getMessage("00002"))
                Exit Sub
            End Try
            ' After a commit, buttom_enabled sets the buttons from a fixed pattern and fflag(3)
            ' becomes "A", so a second click only runs the checks.
            buttom_enabled(limitButtons, "111000000011111111111111111111")
            fflag(3) = "A"
        ElseIf fflag(3) = "E" Then
            Dim ingDB As New oleDBtrans(wipcon_site)
            ingDB.eipTranCommand()
            Dim eipstring As String
            Try
                Dim ingDB1 As New oleDB(wipcon_site)
                Dim odr As SqlDataReader
                Dim tmp_21DOCTYPE, tmp_21DOCNO As String
                tmp_21DOCTYPE = ""
                Dim tmp_eip() As String
                tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                ' For D1 with a requisition in TextBox49 ("DOCTYPE-DOCNO"), the requisition
                ' header's memo gets a fixed note with the move document, and its stock moves are
                ' undone. The header row is kept and only its lines are deleted; the edit issues
                ' no new requisition.
                If Trim(tmp_xx) = "D1" AndAlso Trim(TextBox49.Text) <> "" Then
                    tmp_eip = TextBox49.Text.Split("-"c)
                    tmp_21DOCTYPE = tmp_eip(0)
                    tmp_21DOCNO = tmp_eip(1)
                    eipstring = "update SR_REQUISIT_M set MEMO = '取消投料:" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "' where DOCTYPE = '" & Trim(tmp_21DOCTYPE) & "' and DOCNO = '" & Trim(tmp_21DOCNO) & "'"
                    ingDB.eipExec(eipstring)
                    ' TextBox43 is split as in the add path, and its first two parts name the M/O
                    ' document whose MOVEIN_DOCNO is cleared below. Text with no "-" fails here
                    ' and rolls the edit back.
                    Dim rr_array As String() = TextBox43.Text.Split("-"c)

                    eipstring = "select * from SR_REQUISIT_D where DOCTYPE = '" & Trim(tmp_21DOCTYPE) & "' and DOCNO = '" & Trim(tmp_21DOCNO) & "'"
                    odr = ingDB1.eipDR(eipstring)
                    If odr.HasRows Then
                        While odr.Read()
                            ' Each requisition line gives its QTY back: OUTQTY falls and WIP rises
                            ' by QTY, and OUTDOC is cleared. The match uses LOT, which the add
                            ' path filled with the same value as M_LOTNO. With QTY 25, OUTQTY 125
                            ' and WIP 15 return to 100 and 40.
                            eipstring = "update SR_WH_S set OUTQTY = OUTQTY - " & Trim(odr("QTY")) & ",OUTDOC = '',WIP = WIP + " & Trim(odr("QTY")) & " where M_LOTNO= '" & Trim(odr("LOT")) & "' and WAREHOUSEID = '" & Trim(odr("WAREHOUSEID")) & "' and PRODUCTID = '" & Trim(odr("PRODUCTID")) & "'"
                            TextBox48.Text = TextBox48.Text & "---" & eipstring
                            ingDB.eipExec(eipstring)
                        End While
                    End If
                    odr.Close()
                    odr = Nothing
                    eipstring = "delete SR_REQUISIT_D where DOCTYPE = '" & Trim(tmp_21DOCTYPE) & "' and DOCNO = '" & Trim(tmp_21DOCNO) & "'"
                    ingDB.eipExec(eipstring)
                    eipstring = "update EPI_MO_M set MOVEIN_DOCNO = '' where DOCTYPE = '" & Trim(rr_array(0)) & "' and DOCNO = '" & Trim(rr_array(1)) & "'"
                    TextBox48.Text = TextBox48.Text & "---" & eipstring
                    ingDB.eipExec(eipstring)
                End If

                ' Each stored run line is undone with the same keys and branch the add path used.
                ' The stored INQTY, OUTQTY and NG are subtracted instead of grid values, then WIP
                ' is recomputed and the stamps are cleared.
                eipstring = "select * from EPI_MOVEINOUT_RUNNO_D where DOCTYPE = '" & Trim(get_filit(ComboBox1.Text, 0)) & "' and DOCNO = '" & Trim(TextBox8.Text) & "'"
                TextBox48.Text = TextBox48.Text & "---" & eipstring
                Dim xx As Integer = 0
                odr = ingDB1.eipDR(eipstring)
                ' The branch comes from ComboBox1 as it is now, the same value the rewrite below
                ' uses.
                tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                While odr.Read()
                    If tmp_xx = "D1" Then
                        ' For D1, a stored INQTY of 25 on a row with INQTY 25 and no outs brings
                        ' INQTY back to 0; the next statement then sets WIP to 0 and empties the
                        ' move-in stamps.
                        eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY - " & Trim(odr("INQTY")) & ",OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '',MOVEIN_DATE = '',MOVEIN_TIME = '',MOVEIN_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                    ElseIf tmp_xx = "D2" Then
                        ' For D2 both process rows are undone: the move-in row gives back OUTQTY
                        ' and NG, and the move-out row gives back INQTY equal to the stored
                        ' OUTQTY. A stored OUTQTY of 20 lowers the next row's INQTY by 20.
                        eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC  = '',MOVEOUT_DATE = '',MOVEOUT_TIME = '',MOVEOUT_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '',MOVEIN_DATE = '',MOVEIN_TIME = '',MOVEIN_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                    ElseIf tmp_xx = "D3" Then
                        eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '',MOVEOUT_DATE = '',MOVEOUT_TIME = '',MOVEOUT_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                    End If

                    xx = xx + 1
                End While
                odr.Close()
                odr = Nothing
                ' The wafer lines are undone in the same way, with WAFERID in every key.
                eipstring = "select * from EPI_MOVEINOUT_WAFERID_D where DOCTYPE = '" & Trim(get_filit(ComboBox1.Text, 0)) & "' and DOCNO = '" & Trim(TextBox8.Text) & "'"
                odr = ingDB1.eipDR(eipstring)
                xx = 0

                While odr.Read()
                    If tmp_xx = "D1" Then
                        eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY - " & Trim(odr("INQTY")) & ",OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '',MOVEIN_DATE = '',MOVEIN_TIME = '',MOVEIN_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                    ElseIf tmp_xx = "D2" Then
                        eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '',MOVEOUT_DATE = '',MOVEOUT_TIME = '',MOVEOUT_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEIN_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '',MOVEIN_DATE = '',MOVEIN_TIME = '',MOVEIN_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                    ElseIf tmp_xx = "D3" Then
                        eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY - " & Trim(odr("OUTQTY"))
                        eipstring = eipstring & ",NG = NG - " & Trim(odr("NG")) & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                        eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '',MOVEOUT_DATE = '',MOVEOUT_TIME = '',MOVEOUT_USERID = ''"
                        eipstring = eipstring & " where RUNNO = '" & Trim(odr("RUNNO")) & "' and WAFERID = '" & Trim(odr("WAFERID")) & "' and PROCESS_NO = '" & Trim(odr("MOVEOUT_PROCESSNO")) & "' and MO_DOCTYPE = '" & Trim(odr("MO_DOCTYPE")) & "' and MO_DOCNO = '" & Trim(odr("MO_DOCNO")) & "'"
                        ingDB.eipExec(eipstring)
                    End If
                End While
                odr.Close()
                odr = Nothing
                ' ingDB1 is closed once both readers are done; all later statements go through
                ' ingDB.
                ingDB1.eipCloseConnect()
                ' The old lines are deleted only after they have been undone, since the undo reads
                ' its quantities from them.
                eipstring = "delete EPI_MOVEINOUT_RUNNO_D where DOCTYPE = '" & Trim(get_filit(ComboBox1.Text, 0)) & "' and DOCNO = '" & Trim(TextBox8.Text) & "'"
                TextBox48.Text = TextBox48.Text & "===" & eipstring
                ingDB.eipExec(eipstring)
                eipstring = "delete EPI_MOVEINOUT_WAFERID_D where DOCTYPE = '" & Trim(get_filit(ComboBox1.Text, 0)) & "' and DOCNO = '" & Trim(TextBox8.Text) & "'"
                TextBox48.Text = TextBox48.Text & "===" & eipstring
                ingDB.eipExec(eipstring)
                ' The header keeps its key and every other field is rewritten from the form; the
                ' memo gets TextBox7 plus a fixed note and GetSystemDate().
                eipstring = "update EPI_MOVEINOUT_M set UDATE = @UDATE,UTIME = @UTIME,USERID = @USERID,OUT_WAREHOUSE_ID = @OUT_WAREHOUSE_ID,NG_WAREHOUSE_ID = @NG_WAREHOUSE_ID,OPID = @OPID,SHIFTID = @SHIFTID,REQUISITE_DOC = @REQUISITE_DOC,OUT_INVENTORY_DOC = @OUT_INVENTORY_DOC,NG_INVENTORY_DOC = @NG_INVENTORY_DOC,MEMO = @MEMO where DOCTYPE = @DOCTYPE and DOCNO = @DOCNO"
                TextBox48.Text = TextBox48.Text & "===" & eipstring
                ingDB.eipExec(eipstring, header_parameters(Trim(TextBox7.Text) & "-取消投料:" & GetSystemDate()))
                ' The checked rows are then written and applied exactly as in the add path, under
                ' the number already in TextBox8. The edit path runs none of the add path's
                ' V_TELROVAN_12 checks and takes no new number.
                For yy = 1 To C1FlexGrid1.Rows.Count - 1
                    If C1FlexGrid1.GetData(yy, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                        eipstring = "insert EPI_MOVEINOUT_RUNNO_D (DOCTYPE,DOCNO,SNO1,RUNNO,PRODUCTID,PRODUCTNAME,MOVEIN_PROCESSNO,MOVEIN_PROCESSID,MOVEOUT_PROCESSNO,MOVEOUT_PROCESSID,MO_DOCTYPE,MO_DOCNO,ORIGINAL_WIP,INQTY,OUTQTY,NG,BALANCE) values('" & Trim(get_filit(ComboBox1.Text, 0)) & "','" & Trim(TextBox8.Text) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("SNO-1", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Product ID", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Product Name", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process ID", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out ProcessID", C1FlexGrid1))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "','" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "',"
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("NG", C1FlexGrid1), "0", True)
                        End If
                        If Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Balance", C1FlexGrid1))) = "" Then
                            C1FlexGrid1.SetData(yy, get_Grid_index("Balance", C1FlexGrid1), "0", True)
                        End If
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid1))) & "," & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1))) & "," & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Balance", C1FlexGrid1))) & ")"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)

                        tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                        If tmp_xx = "D1" Then
                            eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("In Qty", C1FlexGrid1))) & ",OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D2" Then
                            eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set INQTY = INQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D3" Then
                            eipstring = "update EPI_WIP_RUNNO_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid1)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("NG", C1FlexGrid1))) & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_RUNNO_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Run NO", C1FlexGrid1))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid1))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid1))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid1.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid1))) & "'"
                            ingDB.eipExec(eipstring)
                        End If                                                                                           'new add 2005/12/08
                    End If
                Next yy

                For yy = 1 To C1FlexGrid2.Rows.Count - 1
                    If C1FlexGrid2.GetData(yy, get_Grid_index("C/K", C1FlexGrid2)) = True Then
                        eipstring = "insert EPI_MOVEINOUT_WAFERID_D (DOCTYPE,DOCNO,SNO1,RUNNO,SNO2,WAFERID,PRODUCTID,PRODUCTNAME,MOVEIN_PROCESSNO,MOVEIN_PROCESSID,MOVEOUT_PROCESSNO,MOVEOUT_PROCESSID,FMCODE,ORIGINAL_WIP,INQTY,OUTQTY,NG,BALANCE,MO_DOCTYPE,MO_DOCNO,MATERIALID) values('" & Trim(get_filit(ComboBox1.Text, 0)) & "','" & Trim(TextBox8.Text) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("SNO-1", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("SNO-2", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "','"
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("In Qty", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Out Qty", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("NG", C1FlexGrid2), "0", True)
                        End If
                        If Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Balance", C1FlexGrid2))) = "" Then
                            C1FlexGrid2.SetData(yy, get_Grid_index("Balance", C1FlexGrid2), "0", True)
                        End If
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Product ID", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Product Name", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process ID", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process ID", C1FlexGrid2))) & "','"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("F/M Code", C1FlexGrid2))) & "'," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Orginal WIP", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) & ","
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & "," & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Balance", C1FlexGrid2))) & ",'"
                        eipstring = eipstring & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "','" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("MATERIALID", C1FlexGrid2))) & "')"
                        TextBox48.Text = TextBox48.Text & "===" & eipstring
                        ingDB.eipExec(eipstring)
                        tmp_xx = Trim(get_filit(ComboBox1.Text, 2))
                        If tmp_xx = "D1" Then
                            eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("In Qty", C1FlexGrid2))) & ",OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D2" Then
                            eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move In Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set INQTY = INQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEIN_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEIN_DATE = '" & Trim(TextBox71.Text) & "',MOVEIN_TIME = '" & Trim(TextBox4.Text) & "',MOVEIN_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            TextBox48.Text = TextBox48.Text & "===" & eipstring
                            ingDB.eipExec(eipstring)
                        ElseIf tmp_xx = "D3" Then
                            eipstring = "update EPI_WIP_WAFERID_S set OUTQTY = OUTQTY + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Out Qty", C1FlexGrid2)))
                            eipstring = eipstring & ",NG = NG + " & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("NG", C1FlexGrid2))) & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                            eipstring = "update EPI_WIP_WAFERID_S set WIP = INQTY - OUTQTY - NG,MOVEOUT_DOC = '" & Trim(get_filit(ComboBox1.Text, 0)) & "-" & Trim(TextBox8.Text) & "',MOVEOUT_DATE = '" & Trim(TextBox71.Text) & "',MOVEOUT_TIME = '" & Trim(TextBox4.Text) & "',MOVEOUT_USERID = '" & Trim(TextBox5.Text) & "'"
                            eipstring = eipstring & " where RUNNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Run NO", C1FlexGrid2))) & "' and WAFERID = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Wafer ID", C1FlexGrid2))) & "' and PROCESS_NO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("Move Out Process No", C1FlexGrid2))) & "' and MO_DOCTYPE = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc Type", C1FlexGrid2))) & "' and MO_DOCNO = '" & Trim(C1FlexGrid2.GetData(yy, get_Grid_index("M/O Doc No", C1FlexGrid2))) & "'"
                            ingDB.eipExec(eipstring)
                        End If

                    End If
                Next yy
                ' The commit covers the undo and the rewrite together, so neither can be kept
                ' without the other.
                ingDB.eipCommit()
                OpEnabled(False)
                MsgBox(getMessage("00003"))

            Catch ex As Exception

                ingDB.eipRollBack()
                ' The rollback also undoes the reversal, so the stored document and its WIP stay
                ' as they were, and fflag(3) stays "E".
                MsgBox(getMessage("00002"))
                Exit Sub
            End Try
            ' The same fixed button pattern and fflag(3) = "A" as after an add.
            buttom_enabled(limitButtons, "111000000011111111111111111111")
            fflag(3) = "A"
        End If
    End Sub

    ''' <summary>
    ''' The header fields of EPI_MOVEINOUT_M as Save writes them (Add's insert, Edit's update),
    ''' as @COLUMN parameters; the memo is given, as Edit adds a note to it.
    ''' </summary>
    Private Function header_parameters(ByVal memo As String) As SqlParameter()
        ' The parameters are named, so their order in the array does not matter. The insert and
        ' the update each use all thirteen, and the update finds its row by @DOCTYPE and @DOCNO.
        ' Every value is trimmed form text except the memo, which is passed as given.
        Return New SqlParameter() {New SqlParameter("@DOCTYPE", Trim(get_filit(ComboBox1.Text, 0))), New SqlParameter("@DOCNO", Trim(TextBox8.Text)), _
            New SqlParameter("@UDATE", Trim(TextBox71.Text)), New SqlParameter("@UTIME", Trim(TextBox4.Text)), New SqlParameter("@USERID", Trim(TextBox9.Text)), _
            New SqlParameter("@OUT_WAREHOUSE_ID", Trim(TextBox1.Text)), New SqlParameter("@NG_WAREHOUSE_ID", Trim(TextBox10.Text)), New SqlParameter("@OPID", Trim(TextBox5.Text)), _
            New SqlParameter("@SHIFTID", Trim(get_filit(ComboBox2.Text, 0))), New SqlParameter("@REQUISITE_DOC", Trim(TextBox43.Text)), _
            New SqlParameter("@OUT_INVENTORY_DOC", Trim(TextBox3.Text)), New SqlParameter("@NG_INVENTORY_DOC", Trim(TextBox11.Text)), New SqlParameter("@MEMO", memo)}
    End Function

End Class
