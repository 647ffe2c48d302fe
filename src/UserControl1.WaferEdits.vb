' Keeps quantity columns consistent while a user edits wafer adjustment rows, and handles the
' commands that open a document for editing. Edits in C1FlexGrid2 are routed by column in
' AfterEdit, and every branch that changes a quantity ends by calling cacl. cacl rebuilds the In,
' Out and NG totals of checked C1FlexGrid1 rows from the checked C1FlexGrid2 rows that share their
' keys, then recomputes Balance in both grids. The other handlers read and set the shared mode
' flag fflag(3): "I" opens Panel3, a C1FlexGrid3 click sets "A", and Enter in TextBox8 acts only
' under "E".
Imports eip.Class    ''物件
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl
#Region "設定共同變數"

    ''' <summary>
    ''' Chooses the branch by comparing the grid's current Col against the index of each named
    ''' column, so the column order can change without breaking the dispatch. It reads Row and Col
    ''' from the grid rather than from e.
    ''' </summary>
    Private Sub C1FlexGrid2_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid2.AfterEdit
        Dim cols, rows As Integer
        rows = C1FlexGrid2.Row
        cols = C1FlexGrid2.Col
        Dim a1, b1, c1 As Decimal
        If get_Grid_index("F/M Code", C1FlexGrid2) = cols Then
            Dim saction As New eip.Class.DB.oleDB(wipcon_site)
            Dim strsql As String
            ' Single quotes in the trimmed code are doubled so that the value stays inside the SQL
            ' string literal.
            strsql = "select * from FAILMODE_M where FM_ID = '" & Replace(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("F/M Code", C1FlexGrid2))), "'", "''") & "'"
            Dim rs As SqlDataReader = saction.eipDR(strsql)
            ' An unknown code blanks the edited cell. A known code with a null FM_NAME leaves the
            ' F/M Name cell as it was.
            If rs.HasRows Then
                rs.Read()
                If Not IsDBNull(rs("FM_NAME")) Then
                    C1FlexGrid2.SetData(rows, get_Grid_index("F/M Name", C1FlexGrid2), Trim(rs("FM_NAME")), True)
                End If
            Else
                C1FlexGrid2.SetData(rows, cols, "", True)
            End If
            ' The reader is closed before the connection it runs on is closed.
            rs.Close()
            rs = Nothing
            saction.eipCloseConnect()
            cacl()
        ElseIf get_Grid_index("In Qty", C1FlexGrid2) = cols Then
            cacl()
        ElseIf get_Grid_index("Out Qty", C1FlexGrid2) = cols Then
            Dim stros As String
            stros = Trim(get_filit(ComboBox1.Text, 2))
            ' Only D2 and D3 document types, taken from the second field that get_filit extracts
            ' from ComboBox1, derive NG from Out Qty. Example: Orginal WIP 100, In Qty 20 and Out
            ' Qty 110 give NG 10, and Balance is forced to 0. If any of the three cells is not
            ' numeric, the conversion throws before SetData runs and the row is left unchanged.
            If stros = "D2" Or stros = "D3" Then
                a1 = 0
                b1 = 0
                c1 = 0
                Try
                    a1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("Orginal WIP", C1FlexGrid2))))
                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("In Qty", C1FlexGrid2))))
                    c1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("Out Qty", C1FlexGrid2))))
                    a1 = a1 + b1 - c1
                    C1FlexGrid2.SetData(rows, get_Grid_index("NG", C1FlexGrid2), Convert.ToString(a1), True)
                    C1FlexGrid2.SetData(rows, get_Grid_index("Balance", C1FlexGrid2), "0", True)
                Catch err As Exception
                End Try
            End If
            cacl()
        ElseIf get_Grid_index("NG", C1FlexGrid2) = cols Then
            Dim stros As String
            stros = Trim(get_filit(ComboBox1.Text, 2))
            ' This mirrors the Out Qty branch with the roles swapped. Example: WIP 100, In 20 and
            ' NG 10 give Out Qty 110, and Balance is set to 0.
            If stros = "D2" Or stros = "D3" Then
                a1 = 0
                b1 = 0
                c1 = 0
                Try
                    a1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("Orginal WIP", C1FlexGrid2))))
                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("In Qty", C1FlexGrid2))))
                    c1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(rows, get_Grid_index("NG", C1FlexGrid2))))
                    a1 = a1 + b1 - c1
                    C1FlexGrid2.SetData(rows, get_Grid_index("Out Qty", C1FlexGrid2), Convert.ToString(a1), True)
                    C1FlexGrid2.SetData(rows, get_Grid_index("Balance", C1FlexGrid2), "0", True)
                Catch err As Exception
                End Try
            End If
            cacl()
        ElseIf get_Grid_index("C/K", C1FlexGrid2) = cols Then


        End If
    End Sub
    ''' <summary>
    ''' Runs three passes. First it zeroes In, Out and NG on every checked C1FlexGrid1 row. Next it
    ''' adds each checked C1FlexGrid2 row into the matching checked C1FlexGrid1 rows. Last it sets
    ''' each checked C1FlexGrid2 Balance. Because of the first pass, repeated calls rebuild the
    ''' totals instead of adding them up again.
    ''' </summary>
    Private Sub cacl()
        Dim i, j As Integer
        Dim a1, b1, c1, d1 As Decimal
        For j = 1 To C1FlexGrid1.Rows.Count - 1
            If C1FlexGrid1.GetData(j, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                C1FlexGrid1.SetData(j, get_Grid_index("In Qty", C1FlexGrid1), "0", True)
                C1FlexGrid1.SetData(j, get_Grid_index("Out Qty", C1FlexGrid1), "0", True)
                C1FlexGrid1.SetData(j, get_Grid_index("NG", C1FlexGrid1), "0", True)
            End If
        Next
        For i = 1 To C1FlexGrid2.Rows.Count - 1
            If C1FlexGrid2.GetData(i, get_Grid_index("C/K", C1FlexGrid2)) = True Then
                For j = 1 To C1FlexGrid1.Rows.Count - 1
                    If C1FlexGrid1.GetData(j, get_Grid_index("C/K", C1FlexGrid1)) = True Then
                        ' A C1FlexGrid2 row matches a C1FlexGrid1 row only when the trimmed Run
                        ' NO, M/O Doc Type and M/O Doc No all match. A C1FlexGrid2 row can feed
                        ' several C1FlexGrid1 rows if their keys repeat.
                        If Trim(C1FlexGrid1.GetData(j, get_Grid_index("Run NO", C1FlexGrid1))) = Trim(C1FlexGrid2.GetData(i, get_Grid_index("Run NO", C1FlexGrid2))) And Trim(C1FlexGrid1.GetData(j, get_Grid_index("M/O Doc Type", C1FlexGrid1))) = Trim(C1FlexGrid2.GetData(i, get_Grid_index("M/O Doc Type", C1FlexGrid2))) And Trim(C1FlexGrid1.GetData(j, get_Grid_index("M/O Doc No", C1FlexGrid1))) = Trim(C1FlexGrid2.GetData(i, get_Grid_index("M/O Doc No", C1FlexGrid2))) Then


                            a1 = 0
                            b1 = 0
                            ' Blank cells stay 0, and a non-numeric value also falls back to 0, so
                            ' one bad cell cannot stop the summing.
                            If Trim(C1FlexGrid1.GetData(j, get_Grid_index("In Qty", C1FlexGrid1))) <> "" Then
                                Try
                                    a1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("In Qty", C1FlexGrid1))))
                                Catch ee As Exception
                                    a1 = 0
                                End Try
                            End If
                            If Trim(C1FlexGrid2.GetData(i, get_Grid_index("In Qty", C1FlexGrid2))) <> "" Then
                                Try
                                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("In Qty", C1FlexGrid2))))
                                Catch ee As Exception
                                    b1 = 0
                                End Try
                            End If

                            ' Example: after the reset, In Qty is 0. Two matching C1FlexGrid2 rows
                            ' with In Qty 5 and 3 leave 8 after both have passed.
                            C1FlexGrid1.SetData(j, get_Grid_index("In Qty", C1FlexGrid1), Convert.ToString(a1 + b1), True)

                            a1 = 0
                            b1 = 0
                            If Trim(C1FlexGrid1.GetData(j, get_Grid_index("Out Qty", C1FlexGrid1))) <> "" Then
                                Try
                                    a1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("Out Qty", C1FlexGrid1))))
                                Catch ee As Exception
                                    a1 = 0
                                End Try
                            End If
                            If Trim(C1FlexGrid2.GetData(i, get_Grid_index("Out Qty", C1FlexGrid2))) <> "" Then
                                Try
                                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("Out Qty", C1FlexGrid2))))
                                Catch ee As Exception
                                    b1 = 0
                                End Try
                            End If

                            C1FlexGrid1.SetData(j, get_Grid_index("Out Qty", C1FlexGrid1), Convert.ToString(a1 + b1), True)

                            a1 = 0
                            b1 = 0
                            If Trim(C1FlexGrid1.GetData(j, get_Grid_index("NG", C1FlexGrid1))) <> "" Then
                                Try
                                    a1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("NG", C1FlexGrid1))))
                                Catch ee As Exception
                                    a1 = 0
                                End Try
                            End If

                            If Trim(C1FlexGrid2.GetData(i, get_Grid_index("NG", C1FlexGrid2))) <> "" Then
                                Try
                                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("NG", C1FlexGrid2))))
                                Catch ee As Exception
                                    b1 = 0
                                End Try
                            End If

                            C1FlexGrid1.SetData(j, get_Grid_index("NG", C1FlexGrid1), Convert.ToString(a1 + b1), True)
                        End If
                        ' This step sits outside the key match, so the Balance of every checked
                        ' C1FlexGrid1 row is recomputed for each checked C1FlexGrid2 row. When no
                        ' C1FlexGrid2 row is checked, those Balances are not refreshed.
                        a1 = 0
                        b1 = 0
                        c1 = 0
                        d1 = 0
                        Try
                            d1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("Orginal WIP", C1FlexGrid1))))
                        Catch ee As Exception
                            d1 = 0
                        End Try
                        Try
                            a1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("In Qty", C1FlexGrid1))))
                        Catch ee As Exception
                            a1 = 0
                        End Try
                        Try
                            b1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("Out Qty", C1FlexGrid1))))
                        Catch ee As Exception
                            b1 = 0
                        End Try
                        Try
                            c1 = Convert.ToDecimal(Trim(C1FlexGrid1.GetData(j, get_Grid_index("NG", C1FlexGrid1))))
                        Catch ee As Exception
                            c1 = 0
                        End Try
                        ' Balance is Orginal WIP + In − Out − NG. Example: 100 + 8 − 20 − 3 = 85.
                        C1FlexGrid1.SetData(j, get_Grid_index("Balance", C1FlexGrid1), Convert.ToString(d1 + a1 - b1 - c1), True)
                    End If
                Next
            End If
        Next

        ' Unchecked C1FlexGrid2 rows keep whatever Balance they had, including the 0 set by the D2
        ' and D3 branches.
        For i = 1 To C1FlexGrid2.Rows.Count - 1
            If C1FlexGrid2.GetData(i, get_Grid_index("C/K", C1FlexGrid2)) = True Then
                a1 = 0
                b1 = 0
                c1 = 0
                d1 = 0
                Try
                    a1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("Orginal WIP", C1FlexGrid2))))
                Catch ee As Exception
                    a1 = 0
                End Try
                Try
                    b1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("In Qty", C1FlexGrid2))))
                Catch ee As Exception
                    b1 = 0
                End Try
                Try
                    c1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("Out Qty", C1FlexGrid2))))
                Catch ee As Exception
                    c1 = 0
                End Try
                Try
                    d1 = Convert.ToDecimal(Trim(C1FlexGrid2.GetData(i, get_Grid_index("NG", C1FlexGrid2))))
                Catch ee As Exception
                    d1 = 0
                End Try
                ' Example: WIP 100, In 20, Out 110 and NG 10 give Balance 0, which agrees with the
                ' D2 and D3 derivation above.
                C1FlexGrid2.SetData(i, get_Grid_index("Balance", C1FlexGrid2), Convert.ToString(a1 + b1 - c1 - d1), True)
            End If
        Next
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Acts only in mode "I"; in any other mode it shows message 00008 and changes nothing.
        If fflag(3) = "I" Then
            TabControl1.Visible = False
            Panel2.Visible = False
            Panel6.Visible = False
            Panel1.Visible = False
            ' Panel3 replaces the hidden tab control and panels and is placed at the left edge, 50
            ' pixels from the top.
            Panel3.Left = 0
            Panel3.Top = 50

            TextBox28.Text = ""
            TextBox29.Text = ""
            ComboBox5.Text = ""
            ComboBox5.SelectedIndex = -1
            ComboBox13.Text = ""
            ComboBox13.SelectedIndex = -1
            Dim i1, i2 As Integer
            ' Every data row of C1FlexGrid5 is unchecked and then blanked from column 1 onward, so
            ' Panel3 opens with an empty grid.
            For i1 = 1 To C1FlexGrid5.Rows.Count - 1
                C1FlexGrid5.SetData(i1, get_Grid_index("C/K", C1FlexGrid5), False, True)
                For i2 = 1 To C1FlexGrid5.Cols.Count - 1
                    C1FlexGrid5.SetData(i1, i2, "", True)
                Next
            Next
            Panel3.Visible = True
        Else
            MsgBox(getMessage("00008"))
        End If
    End Sub

    Private Sub C1FlexGrid3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGrid3.Click
        Dim i1 As Integer
        i1 = C1FlexGrid3.RowSel
        ' A RowSel below 1 means the header row or no selection, so there is no document to load.
        If i1 < 1 Then
            Exit Sub
        End If
        ComboBox1.Text = C1FlexGrid3.GetData(i1, get_Grid_index("DOCTYPE", C1FlexGrid3))
        TextBox8.Text = C1FlexGrid3.GetData(i1, get_Grid_index("DOCNO", C1FlexGrid3))
        TabControl1.SelectedTab = TabPage1
        ' Loading a document from the list switches to mode "A", turns the operation controls off,
        ' applies the button mask and then calls Edit_Mode_date_get to fill the form.
        fflag(3) = "A"
        OpEnabled(False)
        buttom_enabled(limitButtons, "111000000111111111111111111111")
        Edit_Mode_date_get()
    End Sub

    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress

        ' Responds only to Enter, and only while fflag(3) is "E".
        If e.KeyChar = ChrW(Keys.Enter) AndAlso fflag(3) = "E" Then
            If Trim(ComboBox1.Text = "") Then
                MsgBox(getMessage("00006"))
                Exit Sub
            End If
            ' The document number must be exactly 12 characters; any other length shows message
            ' 00005. The load continues only when Edit_Mode_date_get returns True.
            If Len(TextBox8.Text) = 12 Then

                If Edit_Mode_date_get() = False Then
                    Exit Sub
                End If
            Else
                MsgBox(getMessage("00005"))
                Exit Sub
            End If
            OpEnabled(True)
            ' After a successful load, the C/K column in both detail grids is shown in silver and
            ' locked. The set of checked rows that cacl sums therefore cannot change while
            ' quantities are being edited.
            C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).StyleNew.BackColor = Color.Silver
            C1FlexGrid1.Cols(get_Grid_index("C/K", C1FlexGrid1)).AllowEditing = False

            C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).StyleNew.BackColor = Color.Silver
            C1FlexGrid2.Cols(get_Grid_index("C/K", C1FlexGrid2)).AllowEditing = False

        End If
    End Sub
#End Region
End Class
