' Runs the auto check-in and auto transfer panels of the user control, which take the place of the
' tab control while they are open. Pressing Enter in an employee or process box looks up one row
' in the database and fills the name and shift fields beside it. Each lookup opens its own
' connection, reads at most the first matching row, and then closes the reader and the connection.
' The open buttons work only when fflag(3) is "I", and they reset the panel first. The confirm
' buttons copy the panel values into the main tab's fields; Panel2's confirm also moves the
' checked rows of C1FlexGrid4 into C1FlexGrid1.
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Looks up the operator typed into TextBox6 when Enter is pressed, and fills the name box and
    ''' the shift combo from EMPLY_B. If no row matches, both fields keep what they held.
    ''' </summary>
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        Dim strSQL As String


        Dim drdb As SqlClient.SqlDataReader
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)

            ' Doubling each single quote keeps the typed ID inside the SQL string literal, so an
            ' ID such as O'B becomes 'O''B'.
            strSQL = "select * from EMPLY_B where EMP_ID = '" & Replace(Trim(Me.TextBox6.Text), "'", "''") & "'"
            drdb = ms1.eipDR(strSQL)
            If drdb.HasRows Then

                drdb.Read()
                Me.TextBox12.Text = drdb("EMP_NAME")
                Me.ComboBox3.Text = drdb("SHIFT_ID")
            End If
            ' The reader is closed before the connection on both the found and not-found paths, so
            ' nothing is left open after the lookup.
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Runs whenever the selected value changes. It looks up the current userid in WORKER_B rather
    ''' than anything in the combo, and shows message 10003 if no row is found.
    ''' </summary>
    Private Sub ComboBox4_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedValueChanged
        Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)
        Dim strSQL As String
        Dim drdb As SqlClient.SqlDataReader

        strSQL = "select * from WORKER_B where USERID = '" & Replace(Trim(userid), "'", "''") & "'"
        drdb = ms1.eipDR(strSQL)
        Dim worker As String = ""
        If drdb.HasRows = True Then
            drdb.Read()
            worker = Trim(drdb("LINEGROUPID"))
        Else
            ' This branch releases the reader and connection itself before Exit Sub, because the
            ' shared cleanup further down is skipped.
            MsgBox(getMessage("10003"))
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing

            Exit Sub
        End If

        drdb.Close()
        drdb = Nothing
        ms1.eipCloseConnect()
        ms1 = Nothing


    End Sub

    ''' <summary>
    ''' Same employee lookup as TextBox6, but for Panel2: it fills TextBox22 and ComboBox6 from the
    ''' EMP_ID in TextBox21.
    ''' </summary>
    Private Sub TextBox21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox21.KeyPress
        Dim strSQL As String


        Dim drdb As SqlClient.SqlDataReader
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)

            strSQL = "select * from EMPLY_B where EMP_ID = '" & Replace(Trim(Me.TextBox21.Text), "'", "''") & "'"
            drdb = ms1.eipDR(strSQL)
            If drdb.HasRows Then

                drdb.Read()
                Me.TextBox22.Text = drdb("EMP_NAME")
                Me.ComboBox6.Text = drdb("SHIFT_ID")
            End If
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' On Enter, looks up the process ID in TextBox23 in PROCESS_M and shows its PROCESS_NAME in
    ''' TextBox24. An unknown ID leaves TextBox24 unchanged.
    ''' </summary>
    Private Sub TextBox23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox23.KeyPress
        Dim strSQL As String


        Dim drdb As SqlClient.SqlDataReader
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)

            strSQL = "select * from PROCESS_M where PROCESS_ID = '" & Replace(Trim(Me.TextBox23.Text), "'", "''") & "'"
            drdb = ms1.eipDR(strSQL)
            If drdb.HasRows Then

                drdb.Read()
                Me.TextBox24.Text = drdb("PROCESS_NAME")
            End If
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Checks every data row of C1FlexGrid4. The loop starts at row 1, so row 0 is not touched.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim i As Integer

        For i = 1 To Me.C1FlexGrid4.Rows.Count - 1
            C1FlexGrid4.SetData(i, get_Grid_index("C/K", C1FlexGrid4), True, True)
        Next
    End Sub

    ''' <summary>
    ''' Leaves Panel2 without copying anything back to the main fields.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Panel2.Visible = False
        Me.TabControl1.Visible = True

    End Sub


    ''' <summary>
    ''' Confirms Panel2. It copies the operator, name and shift, rejects any checked row that has no
    ''' Move Out Process No, clears C1FlexGrid1 and C1FlexGrid2, and then copies the checked rows
    ''' across.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        Panel2.Visible = False
        TabControl1.Visible = True
        Dim i, j As Integer
        TextBox5.Text = Trim(TextBox21.Text)
        TextBox55.Text = Trim(TextBox22.Text)

        ComboBox2.Text = Trim(ComboBox6.Text)

        ' Validation runs before any grid is cleared, so when message 10007 appears, grids 1 and 2
        ' still hold their earlier contents.
        For i = 1 To C1FlexGrid4.Rows.Count - 1
            If C1FlexGrid4.GetData(i, get_Grid_index("C/K", C1FlexGrid4)) = True And Trim(C1FlexGrid4.GetData(i, get_Grid_index("Move Out Process No", C1FlexGrid4))) = "" Then
                MsgBox(getMessage("10007"))
                Exit Sub
            End If
        Next

        ' Unchecks each row and blanks the columns from 2 onward. Columns 0 and 1 are not written
        ' by this inner loop.
        For i = 1 To C1FlexGrid1.Rows.Count - 1
            C1FlexGrid1.SetData(i, get_Grid_index("C/K", C1FlexGrid1), False, True)
            For j = 2 To C1FlexGrid1.Cols.Count - 1
                C1FlexGrid1.SetData(i, j, "", True)
            Next
        Next

        For i = 1 To C1FlexGrid2.Rows.Count - 1
            C1FlexGrid2.SetData(i, get_Grid_index("C/K", C1FlexGrid2), False, True)
            For j = 2 To C1FlexGrid2.Cols.Count - 1
                C1FlexGrid2.SetData(i, j, "", True)
            Next
        Next

        ' j is reused here as the next target row in C1FlexGrid1, so checked rows are packed to
        ' the top. For example, if rows 2 and 5 of grid 4 are checked, they land in rows 1 and 2
        ' of grid 1.
        j = 1
        For i = 1 To C1FlexGrid4.Rows.Count - 1
            If C1FlexGrid4.GetData(i, get_Grid_index("C/K", C1FlexGrid4)) = True Then
                C1FlexGrid1.SetData(j, get_Grid_index("C/K", C1FlexGrid1), True, True)
                C1FlexGrid1.SetData(j, get_Grid_index("Run NO", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Run NO", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Product ID", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Product ID", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Product Name", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Product Name", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Move In Process No", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move In Process No", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Move In Process ID", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move In Process ID", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Move In Process Name", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move In Process Name", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Move Out Process No", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move Out Process No", C1FlexGrid4)), True)
                ' The target column is found by the header "Move Out ProcessID" in grid 1 but
                ' "Move Out Process ID" in grid 4. A header renamed in either grid must match the
                ' text used here.
                C1FlexGrid1.SetData(j, get_Grid_index("Move Out ProcessID", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move Out Process ID", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Move Out Process Name", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Move Out Process Name", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("Orginal WIP", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("Orginal WIP", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("M/O Doc Type", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("M/O Doc Type", C1FlexGrid4)), True)
                C1FlexGrid1.SetData(j, get_Grid_index("M/O Doc No", C1FlexGrid1), C1FlexGrid4.GetData(i, get_Grid_index("M/O Doc No", C1FlexGrid4)), True)
                j = j + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Employee lookup for TextBox28: it fills TextBox29 with the name and ComboBox5 with the
    ''' shift, or leaves both unchanged if there is no match.
    ''' </summary>
    Private Sub TextBox28_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox28.KeyPress
        Dim strSQL As String

        Dim drdb As SqlClient.SqlDataReader
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)


            strSQL = "select * from EMPLY_B where EMP_ID = '" & Replace(Trim(Me.TextBox28.Text), "'", "''") & "'"
            drdb = ms1.eipDR(strSQL)
            If drdb.HasRows Then

                drdb.Read()
                Me.TextBox29.Text = drdb("EMP_NAME")
                Me.ComboBox5.Text = drdb("SHIFT_ID")
            End If
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' On Enter, looks up the process ID in TextBox18 in PROCESS_M and shows its name in TextBox25.
    ''' </summary>
    Private Sub TextBox18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox18.KeyPress
        Dim strSQL As String
        Dim drdb As SqlClient.SqlDataReader
        If e.KeyChar = ChrW(Keys.Enter) Then
            Dim ms1 As New eip.Class.DB.oleDB(wipcon_site)


            strSQL = "select * from PROCESS_M where PROCESS_ID = '" & Replace(Trim(Me.TextBox18.Text), "'", "''") & "'"
            drdb = ms1.eipDR(strSQL)
            If drdb.HasRows Then

                drdb.Read()
                Me.TextBox25.Text = drdb("PROCESS_NAME")
            End If
            drdb.Close()
            drdb = Nothing
            ms1.eipCloseConnect()
            ms1 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' When fflag(3) is not "I", only message 00008 is shown and no panel changes.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Auto Check In opens Panel1 the way Button9_Click opens Panel3.
        If fflag(3) = "I" Then
            TabControl1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel6.Visible = False
            ' Panel1 is moved to the top-left area at (0, 50) each time it opens, then its
            ' operator, shift, M/O and number fields are cleared.
            Panel1.Left = 0
            Panel1.Top = 50
            TextBox6.Text = ""
            TextBox12.Text = ""
            ComboBox3.Text = ""
            ' Setting SelectedIndex to -1 after clearing Text removes any earlier selection, not
            ' just the visible text.
            ComboBox3.SelectedIndex = -1
            ComboBox4.Text = ""
            ComboBox4.SelectedIndex = -1
            TextBox14.Text = ""
            Panel1.Visible = True
        Else
            MsgBox(getMessage("00008"))
        End If
    End Sub

    ''' <summary>
    ''' Opens Panel2 under the same fflag(3) check as Button7, hiding the tab control and the other
    ''' panels.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Auto Trans opens Panel2 the way Button9_Click opens Panel3.
        If fflag(3) = "I" Then
            TabControl1.Visible = False
            Panel1.Visible = False
            Panel3.Visible = False
            Panel6.Visible = False
            Panel2.Left = 0
            Panel2.Top = 50
            TextBox21.Text = ""
            TextBox22.Text = ""
            ComboBox6.Text = ""
            ComboBox6.SelectedIndex = -1
            ComboBox7.Text = ""
            ComboBox7.SelectedIndex = -1
            ' Every cell from column 1 onward in the data rows of C1FlexGrid4 is blanked, so rows
            ' checked in an earlier session do not carry over into Button18's copy.
            Dim i1, i2 As Integer
            For i1 = 1 To C1FlexGrid4.Rows.Count - 1
                C1FlexGrid4.SetData(i1, get_Grid_index("C/K", C1FlexGrid4), False, True)
                For i2 = 1 To C1FlexGrid4.Cols.Count - 1
                    C1FlexGrid4.SetData(i1, i2, "", True)
                Next
            Next
            Panel2.Visible = True
        Else
            MsgBox(getMessage("00008"))
        End If
    End Sub

    ''' <summary>
    ''' Confirms Panel1 and shows the tab control again. Nothing is written back to Panel1.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' The operator, name and shift go into the document, and the M/O into the MO Doc box as
        ' "type-number", the form Save splits at "-".
        Panel1.Visible = False
        TabControl1.Visible = True
        TextBox5.Text = Trim(TextBox6.Text)
        TextBox55.Text = Trim(TextBox12.Text)
        ComboBox2.Text = Trim(ComboBox3.Text)
        TextBox43.Text = Trim(ComboBox4.Text) & "-" & Trim(TextBox14.Text)
    End Sub

    ''' <summary>
    ''' Handles both Button15 and Button21. It hides both panels, whichever one was open.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click, Button21.Click
        ' Exit of Panel1 and Panel3 works like Button19 of Panel2.
        Panel1.Visible = False
        Panel3.Visible = False
        Me.TabControl1.Visible = True
    End Sub

End Class
