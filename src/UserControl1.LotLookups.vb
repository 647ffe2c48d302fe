' Fills in a lot row of C1FlexGrid1 from the WIP database after the user edits one of three key
' columns: Run NO, Move In Process No or Move Out Process No. Each branch opens its own
' eip.Class.DB.oleDB connection on wipcon_site. It runs SELECT statements built from grid cells or
' header controls and copies the first matching row into the grid. It closes each reader before
' reusing the connection and closes the connection at the end. The mode taken from ComboBox1 (D1,
' D2 or D3) decides which follow-up query runs and which columns it fills. Each branch then moves
' the grid cursor so entry continues at the next key column, and the Move Out branch also steps
' down a row.
Imports System.Data.SqlClient

Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' The branch is chosen from the grid's current Col and Row rather than from e, by matching the
    ''' cursor column against the column index that get_Grid_index returns for each header text;
    ''' when none of the three headers matches, nothing happens.
    ''' </summary>
    Private Sub C1FlexGrid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.AfterEdit
        Dim columnIndex As Integer = C1FlexGrid1.Col
        Dim rowIndex As Integer = C1FlexGrid1.Row
        If get_Grid_index("Run NO", C1FlexGrid1) = columnIndex Then 'run no
            ' Before any lot lookup the userid must exist in WORKER_B; when it does not, message
            ' 10003 is shown, the reader and connection are closed and the row keeps only what the
            ' user typed.
            Dim wc As New eip.Class.DB.oleDB(wipcon_site)
            ' Single quotes are doubled before a value is placed inside a quoted literal, so A'B
            ' is sent as 'A''B'; every value concatenated into the queries below is treated the
            ' same way.
            Dim sql As String = "select * from WORKER_B where USERID = '" & Replace(Trim(userid), "'", "''") & "'"
            Dim wrdr As SqlDataReader = wc.eipDR(sql)
            Dim linegroupid As String
            If wrdr.HasRows Then
                wrdr.Read()
                linegroupid = Trim(wrdr("LINEGROUPID"))
            Else
                MsgBox(getMessage("10003"))
                wrdr.Close()
                wrdr = Nothing
                wc.eipCloseConnect()
                wc = Nothing
                Exit Sub
            End If
            wrdr.Close()
            wrdr = Nothing


            Dim mode As String
            ' The mode is read fresh on every edit from ComboBox1's text through get_filit with
            ' index 2, trimmed and compared exactly to D1, D2 or D3; any other text skips the
            ' lookup but still moves the cursor below.
            mode = Trim(get_filit(ComboBox1.Text, 2))
            If mode = "D1" Then
                ' D1 takes the row with the lowest PROCESS_NO for the doc type in ComboBox4, the
                ' doc no in TextBox14 and the typed run number, whatever its WIP; D2 and D3 add
                ' WIP <> 0, so only steps still holding work are picked.
                sql = "select Top 1 * from dbo.V_TELROVAN_11 where MO_DOCTYPE = '" & Replace(Trim(get_filit(ComboBox4.Text, 0)), "'", "''") & _
                    "' and MO_DOCNO = '" & Replace(Trim(get_filit(TextBox14.Text, 0)), "'", "''") & "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & "' order by PROCESS_NO asc"

                wrdr = wc.eipDR(sql)
                If wrdr.HasRows Then
                    wrdr.Read()
                    ' On a hit the row is ticked in C/K, the lot columns are overwritten from the
                    ' view and In Qty, Out Qty and NG restart at 0; with no match every column
                    ' keeps its previous value.
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("C/K", C1FlexGrid1), True, True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1), wrdr("RUNNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product ID", C1FlexGrid1), wrdr("PRODUCTID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product Name", C1FlexGrid1), wrdr("PRODUCTNAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1), wrdr("PROCESS_NO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Orginal WIP", C1FlexGrid1), wrdr("WIP"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1), wrdr("MO_DOCTYPE"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1), wrdr("MO_DOCNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("NG", C1FlexGrid1), "0", True)
                End If
            ElseIf mode = "D2" Then
                sql = "select Top 1 * from dbo.V_TELROVAN_11 where WIP <> 0 and MO_DOCTYPE = '" & Replace(Trim(get_filit(ComboBox4.Text, 0)), "'", "''") & _
                    "' and MO_DOCNO = '" & Replace(Trim(get_filit(TextBox14.Text, 0)), "'", "''") & "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & "' order by PROCESS_NO asc"

                wrdr = wc.eipDR(sql)

                ' wrdr stays open on wc because its fields build the next query, so the
                ' next-process lookup runs through a second connection, which is closed after the
                ' If whether or not a row was found.
                Dim wc1 As New eip.Class.DB.oleDB(wipcon_site)

                If wrdr.HasRows Then
                    wrdr.Read()
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("C/K", C1FlexGrid1), True, True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1), wrdr("RUNNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product ID", C1FlexGrid1), wrdr("PRODUCTID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product Name", C1FlexGrid1), wrdr("PRODUCTNAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1), wrdr("PROCESS_NO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Orginal WIP", C1FlexGrid1), wrdr("WIP"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1), wrdr("MO_DOCTYPE"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1), wrdr("MO_DOCNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("NG", C1FlexGrid1), "0", True)

                    ' Picks the step right after the move-in step: the first EPI_WIP_RUNNO_S row
                    ' of the same order and run whose PROCESS_NO is greater, in ascending order;
                    ' with steps 0010, 0020 and 0030 and a move-in at 0020 it returns 0030.
                    sql = "select top 1 * from EPI_WIP_RUNNO_S where MO_DOCTYPE = '" & Replace(Trim(wrdr("MO_DOCTYPE")), "'", "''") & _
                        "' and MO_DOCNO = '" & Replace(Trim(wrdr("MO_DOCNO")), "'", "''") & "' and RUNNO = '" & Replace(Trim(wrdr("RUNNO")), "'", "''") & _
                        "' and PROCESS_NO > '" & Replace(Trim(wrdr("PROCESS_NO")), "'", "''") & "' order by PROCESS_NO asc"

                    Dim wrdr2 As SqlDataReader = wc1.eipDR(sql)
                    If wrdr2.HasRows Then
                        wrdr2.Read()
                        ' Move Out columns are written only when a later step exists; at the last
                        ' step they keep whatever they held before, since this branch does not
                        ' clear them.
                        C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out Process No", C1FlexGrid1), wrdr2("PROCESS_NO"), True)
                        C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out ProcessID", C1FlexGrid1), wrdr2("PROCESS_ID"), True)
                        C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out Process Name", C1FlexGrid1), wrdr2("PROCESS_NAME"), True)
                    End If
                    wrdr2.Close()
                    wrdr2 = Nothing
                End If
                wc1.eipCloseConnect()
                wc1 = Nothing
            ElseIf mode = "D3" Then
                ' D3 uses the same WIP <> 0 query as D2 but fills no Move Out columns; those are
                ' set when the user edits Move Out Process No.
                sql = "select Top 1 * from dbo.V_TELROVAN_11 where WIP <> 0 and MO_DOCTYPE = '" & Replace(Trim(get_filit(ComboBox4.Text, 0)), "'", "''") & _
                    "' and MO_DOCNO = '" & Replace(Trim(get_filit(TextBox14.Text, 0)), "'", "''") & "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & "' order by PROCESS_NO asc"

                wrdr = wc.eipDR(sql)

                If wrdr.HasRows Then
                    wrdr.Read()
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("C/K", C1FlexGrid1), True, True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1), wrdr("RUNNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product ID", C1FlexGrid1), wrdr("PRODUCTID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product Name", C1FlexGrid1), wrdr("PRODUCTNAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1), wrdr("PROCESS_NO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Orginal WIP", C1FlexGrid1), wrdr("WIP"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1), wrdr("MO_DOCTYPE"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1), wrdr("MO_DOCNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("NG", C1FlexGrid1), "0", True)
                End If
            End If
            ' The reader and connection are closed once here for all three modes. In any other
            ' mode no lookup ran, and only the connection is closed.
            If Not wrdr Is Nothing Then wrdr.Close()
            wrdr = Nothing
            wc.eipCloseConnect()
            wc = Nothing

            ' The cursor target is derived from the position of the Move In Process No column and
            ' is applied whether or not the lookup found a row, so moving that column in the grid
            ' layout moves where entry continues.
            C1FlexGrid1.Col = get_Grid_index("Move In Process No", C1FlexGrid1) - 1
        ElseIf get_Grid_index("Move In Process No", C1FlexGrid1) = columnIndex Then 'Move In Process No
            Dim mwc As New eip.Class.DB.oleDB(wipcon_site)
            ' Both Move In fields are blanked first, so a process number with no match, or a match
            ' with null fields, leaves them empty instead of showing the previous step's values.
            C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), "", True)

            ' Unlike the Run NO branch, the key comes from the row's own M/O Doc Type, M/O Doc No
            ' and Run NO cells plus the just-typed process number, so those cells must already
            ' hold values for a match.
            Dim msql As String = "select * from EPI_WIP_RUNNO_S where MO_DOCTYPE = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1))), "'", "''") & _
                "' and MO_DOCNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1))), "'", "''") & "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & _
                "' and PROCESS_NO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1))), "'", "''") & "'"
            Dim wrdr As SqlDataReader = mwc.eipDR(msql)
            If wrdr.HasRows Then
                wrdr.Read()
                If Not IsDBNull(wrdr("PROCESS_ID")) Then
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                End If
                If Not IsDBNull(wrdr("PROCESS_NAME")) Then
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                End If
            End If
            ' The first reader is closed before the same connection runs the next query.
            wrdr.Close()
            wrdr = Nothing
            Dim mode As String
            mode = Trim(get_filit(ComboBox1.Text, 2))
            If mode = "D1" Or mode = "D2" Then
                ' For D1 and D2 the view is queried by process number and run number only, with no
                ' doc type or doc no filter, so the row's doc columns, product, WIP and Move In
                ' fields are replaced from the first matching view row; the Move In ID and Name
                ' set above are overwritten here.
                msql = "select Top 1 * from dbo.V_TELROVAN_11 where PROCESS_NO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1))), "'", "''") & _
                    "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & "' order by PROCESS_NO asc"

                wrdr = mwc.eipDR(msql)

                If wrdr.HasRows Then
                    wrdr.Read()
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("C/K", C1FlexGrid1), True, True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product ID", C1FlexGrid1), wrdr("PRODUCTID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product Name", C1FlexGrid1), wrdr("PRODUCTNAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Orginal WIP", C1FlexGrid1), wrdr("WIP"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1), wrdr("MO_DOCTYPE"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1), wrdr("MO_DOCNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("NG", C1FlexGrid1), "0", True)
                End If

            End If
            mwc.eipCloseConnect()
            mwc = Nothing
            ' Sends the cursor toward the Move Out Process No column so the move-out step is
            ' entered next.
            C1FlexGrid1.Col = get_Grid_index("Move Out Process No", C1FlexGrid1) - 1
        ElseIf get_Grid_index("Move Out Process No", C1FlexGrid1) = columnIndex Then
            Dim mwc As New eip.Class.DB.oleDB(wipcon_site)
            ' The same clearing rule as in the Move In branch, applied to the two Move Out
            ' columns.
            C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out ProcessID", C1FlexGrid1), "", True)
            C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out Process Name", C1FlexGrid1), "", True)

            Dim msql As String = "select * from EPI_WIP_RUNNO_S where MO_DOCTYPE = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1))), "'", "''") & _
                "' and MO_DOCNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1))), "'", "''") & "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & _
                "' and PROCESS_NO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Move Out Process No", C1FlexGrid1))), "'", "''") & "'"
            Dim wrdr As SqlDataReader = mwc.eipDR(msql)
            If wrdr.HasRows Then
                wrdr.Read()
                If Not IsDBNull(wrdr("PROCESS_ID")) Then
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out ProcessID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                End If
                If Not IsDBNull(wrdr("PROCESS_NAME")) Then
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move Out Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                End If
            End If
            wrdr.Close()
            wrdr = Nothing
            Dim mode As String
            mode = Trim(get_filit(ComboBox1.Text, 2))
            ' In D3 the typed move-out number is looked up in the view, and the result goes into
            ' Move In Process No and the other Move In columns rather than the Move Out ones; Move
            ' Out ID and Name keep the values found in EPI_WIP_RUNNO_S above.
            If mode = "D3" Then

                msql = "select Top 1 * from dbo.V_TELROVAN_11 where PROCESS_NO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Move Out Process No", C1FlexGrid1))), "'", "''") & _
                    "' and RUNNO = '" & Replace(Trim(C1FlexGrid1.GetData(rowIndex, get_Grid_index("Run NO", C1FlexGrid1))), "'", "''") & "' order by PROCESS_NO asc"

                wrdr = mwc.eipDR(msql)

                If wrdr.HasRows Then
                    wrdr.Read()
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("C/K", C1FlexGrid1), True, True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product ID", C1FlexGrid1), wrdr("PRODUCTID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Product Name", C1FlexGrid1), wrdr("PRODUCTNAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process No", C1FlexGrid1), wrdr("PROCESS_NO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process ID", C1FlexGrid1), wrdr("PROCESS_ID"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Move In Process Name", C1FlexGrid1), wrdr("PROCESS_NAME"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Orginal WIP", C1FlexGrid1), wrdr("WIP"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc Type", C1FlexGrid1), wrdr("MO_DOCTYPE"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("M/O Doc No", C1FlexGrid1), wrdr("MO_DOCNO"), True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                    C1FlexGrid1.SetData(rowIndex, get_Grid_index("NG", C1FlexGrid1), "0", True)
                End If

            End If
            mwc.eipCloseConnect()
            mwc = Nothing
            ' Finishing a move-out entry returns the cursor to the Run NO area on the following
            ' row, ready for the next lot.
            C1FlexGrid1.Col = get_Grid_index("Run NO", C1FlexGrid1) - 1
            C1FlexGrid1.Row = rowIndex + 1
        End If
    End Sub
End Class
