' On the control's first load, this sets the mode flags, writes the column headers of five grids
' and numbers the rows of the first two. It then fills the combo boxes from the database:
' permitted document types, shifts, EP processes, and fail-mode codes for a grid drop-down. The
' work runs in one pass through the oleDB wrapper. It reads the connection string, user id and
' button list from Module1, and leaves a document-type filter in Module1.view_doctype for other
' code to use.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports eip.[Class]
Imports eip.[Class].DB
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' The array must be assigned before Load runs, with at least six elements, because Load reads
    ''' index 1 and writes indexes 1 to 5.
    ''' </summary>
    Public fflag() As String

    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents C1FlexGrid4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents C1FlexGrid5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents C1FlexGrid7 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox

    Private Sub UserControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load sets fflag(1) to "B", so a later Load, or one after the caller has already set "A"
        ' or "B", skips the whole setup.
        If Not (fflag(1) = "A") And Not (fflag(1) = "B") Then
            fflag(1) = "B"
            fflag(2) = "A"
            fflag(3) = "A"
            fflag(4) = "A"
            fflag(5) = "A"
            ClearData()
            ' Row 0 holds the header text, and later lookups find columns by this exact text
            ' through get_Grid_index, e.g. "SNO-1", "Eng Data" and "F/M Code". Renaming a header
            ' here breaks those lookups.
            C1FlexGrid1.SetData(0, 0, "C/K", True)
            C1FlexGrid1.SetData(0, 1, "SNO-1", True)
            C1FlexGrid1.SetData(0, 2, "Run NO", True)
            C1FlexGrid1.SetData(0, 3, "Product ID", True)
            C1FlexGrid1.SetData(0, 4, "Product Name", True)
            C1FlexGrid1.SetData(0, 5, "Move In Process No", True)
            C1FlexGrid1.SetData(0, 6, "Move In Process ID", True)
            C1FlexGrid1.SetData(0, 7, "Move In Process Name", True)
            C1FlexGrid1.SetData(0, 8, "Move Out Process No", True)
            C1FlexGrid1.SetData(0, 9, "Move Out ProcessID", True)
            C1FlexGrid1.SetData(0, 10, "Move Out Process Name", True)
            C1FlexGrid1.SetData(0, 11, "Orginal WIP", True)
            C1FlexGrid1.SetData(0, 12, "In Qty", True)
            C1FlexGrid1.SetData(0, 13, "Out Qty", True)
            C1FlexGrid1.SetData(0, 14, "NG", True)
            C1FlexGrid1.SetData(0, 15, "Balance", True)
            C1FlexGrid1.SetData(0, 16, "M/O Doc Type", True)
            C1FlexGrid1.SetData(0, 17, "M/O Doc No", True)
            C1FlexGrid2.SetData(0, 0, "C/K", True)
            C1FlexGrid2.SetData(0, 1, "SNO-1", True)
            C1FlexGrid2.SetData(0, 2, "Run NO", True)
            C1FlexGrid2.SetData(0, 3, "Product ID", True)
            C1FlexGrid2.SetData(0, 4, "Product Name", True)
            C1FlexGrid2.SetData(0, 5, "SNO-2", True)
            C1FlexGrid2.SetData(0, 6, "Wafer ID", True)
            C1FlexGrid2.SetData(0, 7, "Orginal WIP", True)
            C1FlexGrid2.SetData(0, 8, "In Qty", True)
            C1FlexGrid2.SetData(0, 9, "Out Qty", True)
            C1FlexGrid2.SetData(0, 10, "NG", True)
            C1FlexGrid2.SetData(0, 11, "Balance", True)
            C1FlexGrid2.SetData(0, 12, "EPI_CHECK", True)
            C1FlexGrid2.SetData(0, 13, "MATERIALID", True)
            C1FlexGrid2.SetData(0, 14, "F/M Code", True)
            C1FlexGrid2.SetData(0, 15, "F/M Name", True)
            C1FlexGrid2.SetData(0, 16, "Move In Process No", True)
            C1FlexGrid2.SetData(0, 17, "Move In Process ID", True)
            C1FlexGrid2.SetData(0, 18, "Move In Process Name", True)
            C1FlexGrid2.SetData(0, 19, "Move Out Process No", True)
            C1FlexGrid2.SetData(0, 20, "Move Out Process ID", True)
            C1FlexGrid2.SetData(0, 21, "Move Out Process Name", True)
            C1FlexGrid2.SetData(0, 22, "Eng Data", True)
            C1FlexGrid2.SetData(0, 23, "M/O Doc Type", True)
            C1FlexGrid2.SetData(0, 24, "M/O Doc No", True)
            C1FlexGrid4.SetData(0, 0, "C/K", True)
            C1FlexGrid4.SetData(0, 1, "Run NO", True)
            C1FlexGrid4.SetData(0, 2, "Product ID", True)
            C1FlexGrid4.SetData(0, 3, "Product Name", True)
            C1FlexGrid4.SetData(0, 4, "Move In Process No", True)
            C1FlexGrid4.SetData(0, 5, "Move In Process ID", True)
            C1FlexGrid4.SetData(0, 6, "Move In Process Name", True)
            C1FlexGrid4.SetData(0, 7, "Move Out Process No", True)
            C1FlexGrid4.SetData(0, 8, "Move Out Process ID", True)
            C1FlexGrid4.SetData(0, 9, "Move Out Process Name", True)
            C1FlexGrid4.SetData(0, 10, "Orginal WIP", True)
            C1FlexGrid4.SetData(0, 11, "M/O Doc Type", True)
            C1FlexGrid4.SetData(0, 12, "M/O Doc No", True)
            C1FlexGrid5.SetData(0, 0, "C/K", True)
            C1FlexGrid5.SetData(0, 1, "Run NO", True)
            C1FlexGrid5.SetData(0, 2, "Product ID", True)
            C1FlexGrid5.SetData(0, 3, "Product Name", True)
            C1FlexGrid5.SetData(0, 4, "Move Out Process No", True)
            C1FlexGrid5.SetData(0, 5, "Move Out Process ID", True)
            C1FlexGrid5.SetData(0, 6, "Move Out Process Name", True)
            C1FlexGrid5.SetData(0, 7, "Orginal WIP", True)
            C1FlexGrid5.SetData(0, 8, "M/O Doc Type", True)
            C1FlexGrid5.SetData(0, 9, "M/O Doc No", True)
            C1FlexGrid7.SetData(0, 0, "C/K", True)
            C1FlexGrid7.SetData(0, 1, "Run NO", True)
            C1FlexGrid7.SetData(0, 2, "Product ID", True)
            C1FlexGrid7.SetData(0, 3, "Product Name", True)
            C1FlexGrid7.SetData(0, 4, "Move In Process No", True)
            C1FlexGrid7.SetData(0, 5, "Move In Process ID", True)
            C1FlexGrid7.SetData(0, 6, "Move In Process Name", True)
            C1FlexGrid7.SetData(0, 7, "Orginal WIP", True)
            C1FlexGrid7.SetData(0, 8, "M/O Doc Type", True)
            C1FlexGrid7.SetData(0, 9, "M/O Doc No", True)
            ' The app, system and module codes match the ones used in the document-type query
            ' below.
            Module1.LoadMessage(Module1.wipcon_site, "MES", "MSEP", "2003")
            Module1.Grid_init(C1FlexGrid1)
            Module1.Grid_init(C1FlexGrid2)
            Dim conn, conn2 As oleDB
            Dim dr, dr2 As SqlDataReader
            Dim fmList As String
            Dim rowIdx, sno1Col, sno2Col, engCol As Integer
            ' sText is reused first as the serial counter seed and later as the SQL text.
            Dim sText As String = "0000"
            sno1Col = Module1.get_Grid_index("SNO-1", C1FlexGrid1)
            ' C1FlexGrid2 also has an "SNO-1" header (column 1), so this finds that column in the
            ' second grid.
            sno2Col = Module1.get_Grid_index("SNO-1", C1FlexGrid2)
            engCol = Module1.get_Grid_index("Eng Data", C1FlexGrid2)
            ' Row 0 is the header, so numbering starts at row 1. Each row gets the next value from
            ' IncSNO, starting from "0000", and the same value goes into both grids so their rows
            ' pair up by serial.
            For rowIdx = 1 To C1FlexGrid1.Rows.Count - 1
                sText = Module1.IncSNO(sText)
                C1FlexGrid1.SetData(rowIdx, sno1Col, sText, True)
                C1FlexGrid2.SetData(rowIdx, sno2Col, sText, True)
                C1FlexGrid2.SetData(rowIdx, engCol, "...", True)
            Next
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            ComboBox4.Items.Clear()
            ComboBox3.Items.Clear()
            ComboBox5.Items.Clear()
            ComboBox6.Items.Clear()
            ComboBox16.Items.Clear()
            ComboBox8.Items.Clear()
            ' Lists distinct doc types with type code D1, D2 or D3 for module 2003 or the shared
            ' 9999, granted to this user or to ALL. Single quotes in the user id are doubled so
            ' the value stays inside its SQL literal.
            sText = "select DOCTYPE from dbo.V_GET_DOCTYPE_D_M where (TYPECODE = 'D1' or TYPECODE = 'D2' or TYPECODE = 'D3') and (APPID = 'MES') AND (SYSID = 'MSEP') AND (MODULEID = '2003' or MODULEID = '9999') AND (USERID = '" & Replace(Trim(Module1.userid), "'", "''") & "' OR USERID = 'ALL') GROUP BY  DOCTYPE"
            conn = New oleDB(Module1.wipcon_site)
            ' A second connection is needed because dr stays open on conn while a detail query
            ' runs for each of its rows.
            conn2 = New oleDB(Module1.wipcon_site)
            dr = conn.eipDR(sText)
            ' view_doctype is rebuilt here as an OR chain, and rowIdx now counts the terms added
            ' so that " or " goes only between terms. E.g. with types X and Y included it becomes
            ' " DOCTYPE  = 'X' or  DOCTYPE  = 'Y'".
            Module1.view_doctype = ""
            rowIdx = 0
            While dr.Read()
                sText = "select * from DOCTYPE_M where DOCTYPE = '" & Replace(CStr(dr("DOCTYPE")), "'", "''") & "'"
                dr2 = conn2.eipDR(sText)
                dr2.Read()
                ' With FLAG "NAQ", a type is left out everywhere. With "NAD", it goes into the
                ' filter and ComboBox8 but not ComboBox1. With any other value, or a null FLAG, it
                ' goes into the filter, ComboBox8 and ComboBox1.
                If Not IsDBNull(dr2("FLAG")) Then
                    If Trim(CStr(dr2("FLAG"))) <> "NAQ" Then
                        If rowIdx > 0 Then
                            Module1.view_doctype &= " or "
                        End If
                        Module1.view_doctype = Module1.view_doctype & " DOCTYPE  = '" & Replace(Trim(CStr(dr("DOCTYPE"))), "'", "''") & "'"
                        rowIdx = rowIdx + 1
                        ' ComboBox8 items are "DOCTYPE,DOCNAME", while ComboBox1 items carry a
                        ' third field, TYPECODE.
                        ComboBox8.Items.Add(Trim(dr("DOCTYPE") & "," & Trim(CStr(dr2("DOCNAME")))))
                    End If
                    If Not (Trim(CStr(dr2("FLAG"))) = "NAD") And Not (Trim(CStr(dr2("FLAG"))) = "NAQ") Then
                        ComboBox1.Items.Add(Trim(dr("DOCTYPE") & "," & Trim(CStr(dr2("DOCNAME"))) & "," & Trim(CStr(dr2("TYPECODE")))))
                    End If
                Else
                    ' A null FLAG takes the same path as an unrestricted flag: the type joins the
                    ' filter and both lists.
                    If rowIdx > 0 Then
                        Module1.view_doctype &= " or "
                    End If
                    Module1.view_doctype = Module1.view_doctype & " DOCTYPE  = '" & Replace(Trim(CStr(dr("DOCTYPE"))), "'", "''") & "'"
                    rowIdx = rowIdx + 1
                    ComboBox1.Items.Add(Trim(dr("DOCTYPE") & "," & Trim(CStr(dr2("DOCNAME"))) & "," & Trim(CStr(dr2("TYPECODE")))))
                    ComboBox8.Items.Add(Trim(dr("DOCTYPE") & "," & Trim(CStr(dr2("DOCNAME")))))
                End If
                ' The detail reader is closed on every pass so conn2 can run the next row's query.
                dr2.Close()
                dr2 = Nothing
            End While
            dr.Close()
            dr = Nothing
            ComboBox12.Items.Clear()
            ' A second query lists doc types for module 2001 or 9999 with no type-code limit. It
            ' fills ComboBox4 and ComboBox12 with the bare code, without a name.
            sText = "select DOCTYPE from dbo.V_GET_DOCTYPE_D_M where (APPID = 'MES') AND (SYSID = 'MSEP') AND (MODULEID = '2001' or MODULEID = '9999') AND (USERID = '" & Replace(Trim(Module1.userid), "'", "''") & "' OR USERID = 'ALL') GROUP BY  DOCTYPE"
            dr = conn.eipDR(sText)
            While dr.Read()
                ComboBox4.Items.Add(Trim(CStr(dr("DOCTYPE"))))
                ComboBox12.Items.Add(Trim(CStr(dr("DOCTYPE"))))
            End While
            dr.Close()
            dr = Nothing
            ' conn2 is only needed for the per-row detail lookups, so it is closed here, while
            ' conn stays open for the remaining queries.
            conn2.eipCloseConnect()
            conn2 = Nothing
            ' Every shift whose SHIFT_ID is not null is added as "SHIFT_ID,SHIFT_NAME" to six
            ' combo boxes. ComboBox3, 5, 6 and 16 were cleared near the start of Load, and
            ' ComboBox2 and 11 just below.
            sText = "select * from SHIFT_B"
            dr = conn.eipDR(sText)
            ComboBox2.Items.Clear()
            ComboBox11.Items.Clear()
            While dr.Read()
                If Not IsDBNull(dr("SHIFT_ID")) Then
                    ComboBox2.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                    ComboBox3.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                    ComboBox6.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                    ComboBox5.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                    ComboBox16.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                    ComboBox11.Items.Add(Trim(dr("SHIFT_ID") & "," & Trim(CStr(dr("SHIFT_NAME")))))
                End If
            End While
            dr.Close()
            dr = Nothing
            ' Only processes in group 'EP' are offered, as "PROCESS_ID,PROCESS_NAME", in ComboBox7
            ' and ComboBox13.
            sText = "select * from PROCESS_M where PROCESS_GROUP = 'EP'"
            dr = conn.eipDR(sText)
            ComboBox7.Items.Clear()
            ComboBox13.Items.Clear()
            While dr.Read()
                If Not IsDBNull(dr("PROCESS_ID")) Then
                    ComboBox7.Items.Add(Trim(dr("PROCESS_ID") & "," & Trim(CStr(dr("PROCESS_NAME")))))
                    ComboBox13.Items.Add(Trim(dr("PROCESS_ID") & "," & Trim(CStr(dr("PROCESS_NAME")))))
                End If
            End While
            dr.Close()
            dr = Nothing
            ' Fail-mode ids are joined with "|" after each one, e.g. ids A and B give "A|B|".
            sText = "select * from FAILMODE_M"
            dr = conn.eipDR(sText)
            fmList = ""
            While dr.Read()
                If Not IsDBNull(dr("FM_ID")) Then
                    fmList = fmList & Trim(CStr(dr("FM_ID"))) & "|"
                End If
            End While
            ' A pipe-separated ComboList makes the F/M Code cells of the second grid edit through
            ' a drop-down of those ids.
            C1FlexGrid2.Cols(Module1.get_Grid_index("F/M Code", C1FlexGrid2)).ComboList = fmList
            dr.Close()
            dr = Nothing
            ' conn is closed only after all its readers are done, because each query above reuses
            ' it in turn.
            conn.eipCloseConnect()
            conn = Nothing
            ' Runs after every list is loaded, with False as its argument.
            OpEnabled(False)
            ' The button list from Module1 goes with a fixed pattern of 1s and 0s, passed as it
            ' stands.
            buttom_enabled(Module1.limitButtons, "111000000011111111111111111111")
        End If
    End Sub

End Class
