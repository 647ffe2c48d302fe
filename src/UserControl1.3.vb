Imports c1.win.c1flexgrid
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports C1.C1Excel
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents C1FlexGrid3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox

    Private Sub Button30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button30.Click

        If Trim(ComboBox10.Text) <> "" Then

            If Trim(TextBox60.Text) = "" Then
                TextBox60.Text = " where " & Trim(ComboBox10.Text)
            Else
                TextBox60.Text = TextBox60.Text & " and " & Trim(ComboBox10.Text)
            End If

            If ComboBox9.Text = "like" Then
                TextBox60.Text = TextBox60.Text & " " & Trim(ComboBox9.Text) & " " & "'" & Replace(Trim(TextBox59.Text), "'", "''") & "%" & "'"
            Else
                TextBox60.Text = TextBox60.Text & " " & Trim(ComboBox9.Text) & " " & "'" & Replace(Trim(TextBox59.Text), "'", "''") & "'"
            End If
        End If

    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        If Trim(TextBox60.Text) <> "" Then
            Dim wipdb As New eip.Class.DB.oleDB(wipcon_site)
            Dim wip1db As New eip.Class.DB.oleDB(wipcon_site)
            Dim wip2db As New eip.Class.DB.oleDB(wipcon_site)

            Dim sqltable, sqltable1 As DataTable
            Dim sqlview As DataView
            Dim sql, sql1, sql2 As String
            If Len(Trim(TextBox60.Text)) < 5 Then
                sql = ("select * from V_TELROVAN_03  where (" & view_doctype & ")")
                sql1 = ("select WAFERID from V_TELROVAN_03  where (" & view_doctype & ")")
                sql2 = ("select RUNNO from V_TELROVAN_03  where (" & view_doctype & ")")
            Else
                sql = "select * from V_TELROVAN_03 " & Trim(TextBox60.Text) & " and " & "(" & view_doctype & ")"
                sql1 = "select WAFERID from V_TELROVAN_03 " & Trim(TextBox60.Text) & " and " & "(" & view_doctype & ")"
                sql2 = "select RUNNO from V_TELROVAN_03 " & Trim(TextBox60.Text) & " and " & "(" & view_doctype & ")"
            End If
            sql1 = sql1 & " group by WAFERID"
            sql2 = sql2 & " group by RUNNO"

            sqlview = wipdb.eipDV(sql, "V_TELROVAN_03")
            sqltable = wip1db.eipDT(sql1, "V_TELROVAN_03")
            sqltable1 = wip2db.eipDT(sql2, "V_TELROVAN_03")


            Try
                Label69.Text = Convert.ToString(sqltable.Rows.Count)
                Label53.Text = Convert.ToString(sqltable1.Rows.Count)
            Catch ex As Exception

            End Try

            C1FlexGrid3.DataSource = sqlview

            Panel6.Visible = False
            TabControl1.Visible = True
            TabControl1.Show()
            TabControl1.SelectedTab = TabPage2
            list_get_cacl()
        End If
    End Sub

End Class
