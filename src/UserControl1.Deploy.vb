' Builds a per-wafer move grid from the work orders checked in C1FlexGrid1, and shows engineering
' data for a wafer when its cell is clicked. Button12_Click clears C1FlexGrid2, then for each
' checked order reads its wafers from V_TELROVAN_02 and fills one C1FlexGrid2 row per wafer. It
' looks up each wafer's current WIP in EPI_WIP_WAFERID_S and seeds the In, Out, NG and Balance
' columns according to the mode code from ComboBox1 and, for D1, the two radio buttons.
' C1FlexGrid2_Click reads key columns of the clicked row, which Button12_Click filled, to query
' V_TELROVAN_12 into C1FlexGrid6 on Panel4.
Imports System.Data.SqlClient
Imports eip.Class
Imports C1.Win.C1FlexGrid
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl
#Region " Windows 表单设计器生成的代码 "

    ''' <summary>
    ''' In D1 mode, RadioButton1 seeds every quantity with zero, and RadioButton2 seeds In Qty from
    ''' the order's CM2 value.
    ''' </summary>
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Bound to the V_TELROVAN_12 DataView when an Eng Data cell in C1FlexGrid2 is clicked.
    ''' </summary>
    Friend WithEvents C1FlexGrid6 As C1.Win.C1FlexGrid.C1FlexGrid


#End Region
    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; every query in this class wraps its grid values with it.
    ''' </summary>
    Private Function SqlQuote(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Fills C1FlexGrid2 with one row per wafer of each checked C1FlexGrid1 order; it writes into
    ''' the rows the grid already has and adds none.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Only flag value "I" in fflag(3) lets the grid be rebuilt; any other value shows message
        ' 00008 and leaves both grids untouched.
        If fflag(3) <> "I" Then
            MsgBox(getMessage("00008"))
            Exit Sub
        End If
        Dim lrowidx As Integer
        Dim lcolidx As Integer
        Dim drWIP1 As SqlDataReader
        Dim strFilet As String
        Dim ldecIParts As Integer
        Dim ldecr As Integer
        ' Resets every data row first so rows left over from an earlier, longer run come out
        ' unchecked and blank.
        For lrowidx = 1 To C1FlexGrid2.Rows.Count - 1
            C1FlexGrid2.SetData(lrowidx, get_Grid_index("C/K", C1FlexGrid2), False)
            For lcolidx = 2 To C1FlexGrid2.Cols.Count - 1
                C1FlexGrid2.SetData(lrowidx, lcolidx, "")

            Next
        Next
        ' Two handles are used so the per-wafer lookups on cn1 can run while tmpdr is still open
        ' on cn.
        Dim cn As New DB.oleDB(wipcon_site)
        Dim cn1 As New DB.oleDB(wipcon_site)
        ' ldecr is the next C1FlexGrid2 row to fill; it moves on once per wafer, not once per
        ' checked order.
        ldecr = 1

        For lrowidx = 1 To C1FlexGrid1.Rows.Count - 1
            If C1FlexGrid1.GetData(lrowidx, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                ' Marked before the query runs; if the order has no wafers, ldecr does not
                ' advance, so the next checked order's first wafer writes over this same row.
                C1FlexGrid2.SetData(ldecr, get_Grid_index("C/K", C1FlexGrid2), True)
                Dim tmpstring As String

                tmpstring = "select * from dbo.V_TELROVAN_02 where RUNNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Run NO", C1FlexGrid1)))) & "' and DOCTYPE = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc Type", C1FlexGrid1)))) & "' and DOCNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc No", C1FlexGrid1)))) & "'"
                Dim tmpdr As SqlDataReader = cn.eipDR(tmpstring)
                If tmpdr.HasRows = True Then
                    While (tmpdr.Read)
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("C/K", C1FlexGrid2), True)
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("SNO-2", C1FlexGrid2), Trim(tmpdr("SNO")))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Wafer ID", C1FlexGrid2), Trim(tmpdr("WAFERID")))
                        ' EPI_CHECK and MATERIALID may be NULL; those cells then keep the blank
                        ' set during the reset.
                        If IsDBNull(tmpdr("EPI_CHECK")) <> True Then
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("EPI_CHECK", C1FlexGrid2), Trim(tmpdr("EPI_CHECK")))
                        End If
                        If IsDBNull(tmpdr("MATERIALID")) <> True Then
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("MATERIALID", C1FlexGrid2), Trim(tmpdr("MATERIALID")))
                        End If
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("SNO-1", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("SNO-1", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Run NO", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Run NO", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move In Process No", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move In Process No", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move In Process ID", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move In Process ID", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move In Process Name", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move In Process Name", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move Out Process No", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move Out Process No", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move Out Process ID", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move Out ProcessID", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Move Out Process Name", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move Out Process Name", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("M/O Doc Type", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc Type", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("M/O Doc No", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc No", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Product ID", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Product ID", C1FlexGrid1))))
                        C1FlexGrid2.SetData(ldecr, get_Grid_index("Product Name", C1FlexGrid2), Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Product Name", C1FlexGrid1))))

                        ' The trimmed mode code picks which process number filters the WIP lookup
                        ' and how the quantities are seeded below.
                        strFilet = Trim(get_filit(Me.ComboBox1.Text, 2))

                        tmpstring = "select * from EPI_WIP_WAFERID_S where RUNNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Run NO", C1FlexGrid1)))) & "' and WAFERID = '" & SqlQuote(Trim(tmpdr("WAFERID"))) & "' and MO_DOCTYPE = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc Type", C1FlexGrid1)))) & "' and MO_DOCNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc No", C1FlexGrid1)))) & "'"

                        ' D1 and D2 match the WIP record on the move-in process, D3 on the
                        ' move-out process; any other code adds no process filter.
                        If (strFilet = "D1") Then
                            tmpstring += " and PROCESS_NO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move In Process No", C1FlexGrid1)))) & "'"
                        ElseIf (strFilet = "D2") Then
                            tmpstring += " and PROCESS_NO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move In Process No", C1FlexGrid1)))) & "'"
                        ElseIf (strFilet = "D3") Then
                            tmpstring += " and PROCESS_NO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Move Out Process No", C1FlexGrid1)))) & "'"
                        End If


                        drWIP1 = cn1.eipDR(tmpstring)
                        ' Only the first matching record's WIP is used; with no match, Orginal WIP
                        ' keeps its current value.
                        If drWIP1.HasRows = True Then
                            drWIP1.Read()
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2), Trim(drWIP1("WIP")))

                        End If
                        drWIP1.Close()
                        drWIP1 = Nothing
                        ' Seeding by mode: D1 with RadioButton1 zeroes all four quantities, D1
                        ' with RadioButton2 takes In Qty from CM2, and D2 or D3 move the whole WIP
                        ' to Out Qty; with neither radio button checked, D1 sets no quantities.
                        If strFilet = "D1" Then
                            If RadioButton1.Checked = True Then
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2), "0")
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("Out Qty", C1FlexGrid2), "0")
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("NG", C1FlexGrid2), "0")
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("Balance", C1FlexGrid2), "0")
                            ElseIf RadioButton2.Checked = True Then

                                ' Runs the same order query as the outer loop again, on cn1, to
                                ' read CM2 for this order.
                                tmpstring = "select * from  dbo.V_TELROVAN_02 where RUNNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("Run NO", C1FlexGrid1)))) & "' and DOCTYPE = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc Type", C1FlexGrid1)))) & "' and DOCNO = '" & SqlQuote(Trim(C1FlexGrid1.GetData(lrowidx, get_Grid_index("M/O Doc No", C1FlexGrid1)))) & "'"

                                drWIP1 = cn1.eipDR(tmpstring)
                                If drWIP1.HasRows = True Then
                                    drWIP1.Read()
                                    ' Every wafer of one order gets the CM2 value of the first row
                                    ' this query returns.
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2), drWIP1("CM2"))
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("Out Qty", C1FlexGrid2), "0")
                                    ' This locks the Out Qty column for all rows, not just this
                                    ' one, and it stays locked until other code unlocks it.
                                    Me.C1FlexGrid2.Cols(get_Grid_index("Out Qty", C1FlexGrid2)).AllowEditing = False
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("NG", C1FlexGrid2), "0")


                                    ' Balance is the existing WIP plus the incoming quantity, e.g.
                                    ' Orginal WIP 25 and CM2 5 give Balance 30.
                                    ldecIParts = CInt(C1FlexGrid2.GetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2))) + CInt(C1FlexGrid2.GetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2)))
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("Balance", C1FlexGrid2), CStr(ldecIParts))

                                Else
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2), "0")
                                    C1FlexGrid2.SetData(ldecr, get_Grid_index("Out Qty", C1FlexGrid2), "0")
                                End If
                                drWIP1.Close()
                                drWIP1 = Nothing
                            End If
                        ElseIf strFilet = "D2" Then
                            ' D2 sends the wafer's whole current WIP out, e.g. Orginal WIP 25
                            ' gives Out Qty 25 with In Qty, NG and Balance at 0.
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("NG", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("Balance", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("Out Qty", C1FlexGrid2), Trim(C1FlexGrid2.GetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2))))
                            Me.C1FlexGrid2.Cols(get_Grid_index("In Qty", C1FlexGrid2)).AllowEditing = False
                            ' Val turns a blank cell into 0, so a wafer with no WIP record, or
                            ' with WIP 0, is unchecked and has nothing to move.
                            If Val(C1FlexGrid2.GetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2))) = 0 Then
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("C/K", C1FlexGrid2), False)

                            End If
                        ElseIf strFilet = "D3" Then
                            ' D3 seeds the same way as D2; only the move-out process number used
                            ' in the WIP lookup differs.
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("In Qty", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("NG", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("Balance", C1FlexGrid2), "0")
                            C1FlexGrid2.SetData(ldecr, get_Grid_index("Out Qty", C1FlexGrid2), Trim(C1FlexGrid2.GetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2))))
                            Me.C1FlexGrid2.Cols(get_Grid_index("In Qty", C1FlexGrid2)).AllowEditing = False
                            If Val(C1FlexGrid2.GetData(ldecr, get_Grid_index("Orginal WIP", C1FlexGrid2))) = 0 Then
                                C1FlexGrid2.SetData(ldecr, get_Grid_index("C/K", C1FlexGrid2), False)
                            End If
                        End If
                        ' Advances only after a wafer row is complete, so rows follow the order of
                        ' the checked orders and then of the query's rows.
                        ldecr = ldecr + 1
                    End While

                End If

                ' Each order's reader is closed before the next checked row is read.
                tmpdr.Close()
                tmpdr = Nothing

            End If


        Next
    End Sub

    ''' <summary>
    ''' Opens the engineering-data panel when the clicked cell lies in the Eng Data column; clicks
    ''' on other columns do nothing.
    ''' </summary>
    Private Sub C1FlexGrid2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGrid2.Click
        Dim ts As Integer
        Dim ii As Integer
        ts = C1FlexGrid2.Col
        ii = C1FlexGrid2.Row

        If ts = (get_Grid_index("Eng Data", C1FlexGrid2)) Then
            Dim cn1 As New DB.oleDB(wipcon_site)
            Dim dv As DataView
            Dim lstr As String
            ' Keys the lookup on the clicked row's document type, document number, run number,
            ' wafer ID and move-in process number, all filled by Button12_Click.
            lstr = "select * from dbo.V_TELROVAN_12 where MO_DOCTYPE = '" & SqlQuote(Trim(C1FlexGrid2.GetData(ii, get_Grid_index("M/O Doc Type", C1FlexGrid2)))) & "' and MO_DOCNO = '" & SqlQuote(Trim(C1FlexGrid2.GetData(ii, get_Grid_index("M/O Doc No", C1FlexGrid2)))) & "' and RUNNO = '" & SqlQuote(Trim(C1FlexGrid2.GetData(ii, get_Grid_index("Run NO", C1FlexGrid2)))) & _
"' and WAFERID = '" & SqlQuote(Trim(C1FlexGrid2.GetData(ii, get_Grid_index("Wafer ID", C1FlexGrid2)))) & "' and PROCESS_NO = '" & SqlQuote(Trim(C1FlexGrid2.GetData(ii, get_Grid_index("Move In Process No", C1FlexGrid2)))) & "'"
            dv = cn1.eipDV(lstr, "V_TELROVAN_12")

            C1FlexGrid6.DataSource = dv
            Panel4.Show()
            Panel4.BringToFront()
            ' The panel is brought to the front and placed at a fixed top offset each time, so it
            ' covers the grids until other code hides it.
            Panel4.Top = 350
        End If
    End Sub


End Class
