' Hides Panel3, shows TabControl1 and fills the main fields and C1FlexGrid1 from the rows ticked
' in C1FlexGrid5, taking the field values from TextBox28, TextBox29 and ComboBox5. Every grid
' column is found by its caption through get_Grid_index, so the captions used here must match the
' grid headers exactly. The other handlers tick every row of C1FlexGrid5, hide Panel4, or clear
' C1FlexGrid2 when fflag(3) is "I".
Imports System.Data.SqlClient
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Dim i, j, MaxRow, i1, MaxCol As Integer

        Panel3.Visible = False
        TabControl1.Visible = True

        ' Trim drops surrounding spaces, so " A1 " is copied as "A1".
        TextBox5.Text = Trim(TextBox28.Text)
        TextBox55.Text = Trim(TextBox29.Text)
        ComboBox2.Text = Trim(ComboBox5.Text)

        ' Every loop starts at row 1, so row 0 of each grid is never changed.
        MaxRow = C1FlexGrid1.Rows.Count - 1
        For i = 1 To MaxRow
            C1FlexGrid1.SetData(i, get_Grid_index("C/K", C1FlexGrid1), False)
            MaxCol = C1FlexGrid1.Cols.Count - 1
            ' Columns 0 and 1 keep their contents; the C/K column is set to False separately
            ' above.
            For j = 2 To MaxCol
                C1FlexGrid1.SetData(i, j, "")
            Next
        Next

        MaxRow = C1FlexGrid2.Rows.Count - 1
        For i = 1 To MaxRow
            C1FlexGrid2.SetData(i, get_Grid_index("C/K", C1FlexGrid2), False)
            MaxCol = C1FlexGrid2.Cols.Count - 1
            For j = 2 To MaxCol
                C1FlexGrid2.SetData(i, j, "")
            Next
        Next

        ' i1 is the next free row in C1FlexGrid1, so ticked rows are packed together: if rows 2
        ' and 5 of C1FlexGrid5 are ticked, they land in rows 1 and 2.
        i1 = 1
        MaxRow = C1FlexGrid5.Rows.Count - 1
        For i = 1 To MaxRow
            If C1FlexGrid5.GetData(i, get_Grid_index("C/K", C1FlexGrid5)) = True Then
                C1FlexGrid1.SetData(i1, get_Grid_index("C/K", C1FlexGrid1), True)
                C1FlexGrid1.SetData(i1, get_Grid_index("Run NO", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Run NO", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("Product ID", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Product ID", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("Product Name", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Product Name", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("Move Out Process No", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Move Out Process No", C1FlexGrid5)))
                ' The two captions differ in spacing ("ProcessID" and "Process ID"), and each must
                ' match its own grid's header.
                C1FlexGrid1.SetData(i1, get_Grid_index("Move Out ProcessID", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Move Out Process ID", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("Move Out Process Name", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Move Out Process Name", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("Orginal WIP", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("Orginal WIP", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("M/O Doc Type", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("M/O Doc Type", C1FlexGrid5)))
                C1FlexGrid1.SetData(i1, get_Grid_index("M/O Doc No", C1FlexGrid1), C1FlexGrid5.GetData(i, get_Grid_index("M/O Doc No", C1FlexGrid5)))
                i1 = i1 + 1
            End If
        Next

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim j As Integer

        ' Ticks every data row, so the next Button22 click copies all of them.
        For j = 1 To C1FlexGrid5.Rows.Count - 1
            C1FlexGrid5.SetData(j, get_Grid_index("C/K", C1FlexGrid5), True)
        Next

    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        Panel4.Visible = False

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Clearing happens only when fflag(3) is "I"; any other value shows message "00008" and
        ' leaves the grid as it is.
        If fflag(3) <> "I" Then
            MsgBox(getMessage("00008"))
        Else
            Dim i, j, maxrow, MaxCol As Integer
            maxrow = C1FlexGrid2.Rows.Count - 1
            For i = 1 To maxrow
                C1FlexGrid2.SetData(i, get_Grid_index("C/K", C1FlexGrid2), False)
                MaxCol = C1FlexGrid2.Cols.Count - 1
                ' C1FlexGrid2 is cleared the same way as in Button22, with columns 0 and 1 left
                ' unchanged.
                For j = 2 To MaxCol
                    C1FlexGrid2.SetData(i, j, "")
                Next
            Next
        End If
    End Sub
End Class
