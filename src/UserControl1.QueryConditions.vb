Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports C1.C1Excel
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents C1FlexGrid3 As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' TextBox60 holds the condition text: Button30 appends to it and Button26 parses it, so both
    ''' must keep the form where COLUMN op 'value' and ... .
    ''' </summary>
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Adds one condition built from ComboBox10 (the column), ComboBox9 (the operator) and
    ''' TextBox59 (the value); the first condition starts with "where", and every later one starts
    ''' with "and".
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button30.Click

        ' With no column chosen nothing is added; an empty value is still added, as ''.
        If Trim(ComboBox10.Text) <> "" Then

            If Trim(TextBox60.Text) = "" Then
                TextBox60.Text = " where " & Trim(ComboBox10.Text)
            Else
                TextBox60.Text = TextBox60.Text & " and " & Trim(ComboBox10.Text)
            End If

            ' Quotes in the value are doubled so that Button26's pattern reads it as one value:
            ' column RUNNO, operator = and value O'K give where RUNNO = 'O''K'. Only the operator
            ' "like" gets a trailing %, so AB becomes 'AB%'.
            If ComboBox9.Text = "like" Then
                TextBox60.Text = TextBox60.Text & " " & Trim(ComboBox9.Text) & " " & "'" & Replace(Trim(TextBox59.Text), "'", "''") & "%" & "'"
            Else
                TextBox60.Text = TextBox60.Text & " " & Trim(ComboBox9.Text) & " " & "'" & Replace(Trim(TextBox59.Text), "'", "''") & "'"
            End If
        End If

    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        If Trim(TextBox60.Text) <> "" Then
            Dim sqltable, sqltable1 As DataTable
            Dim sqlview As DataView
            Dim sql, sql1, sql2 As String
            Dim cond As System.Text.RegularExpressions.Match = Nothing
            ' Text shorter than five characters after trimming counts as no conditions, so only
            ' the view_doctype filter applies; cond stays Nothing and no parameters are bound.
            If Len(Trim(TextBox60.Text)) < 5 Then
                sql = ("select * from V_TELROVAN_03  where (" & view_doctype & ")")
                sql1 = ("select WAFERID from V_TELROVAN_03  where (" & view_doctype & ")")
                sql2 = ("select RUNNO from V_TELROVAN_03  where (" & view_doctype & ")")
            Else
                ' The conditions are read as Button30 writes them (where COLUMN op 'value' and ...),
                ' and each value goes to the query as a parameter (@p0, @p1, ...).
                Dim one As String = "(?<c>\w+)\s*(?<o>>=|<=|=|>|<|like)\s*'(?<v>(?:[^']|'')*)'"
                ' The pattern must cover the whole text, ignoring case. >= and <= come before >
                ' and < so that they are not read as one-character operators. An operator outside
                ' these six, or a lone quote in a value, fails the match, and the exception leaves
                ' this handler.
                cond = System.Text.RegularExpressions.Regex.Match(Trim(TextBox60.Text), "^where\s+" & one & "(?:\s+and\s+" & one & ")*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If Not cond.Success Then Throw New FormatException("Not a list of conditions of the form: where COLUMN op 'value' and ...")
                Dim where As String = ""
                Dim i As Integer
                ' Captures come in text order, so where RUNNO = 'A1' and WAFERID like 'W%' becomes
                ' where RUNNO = @p0 and WAFERID like @p1, which matches the indexes
                ' get_query_table gives the values.
                For i = 0 To cond.Groups("c").Captures.Count - 1
                    where = where & IIf(i = 0, " where ", " and ") & cond.Groups("c").Captures(i).Value & " " & cond.Groups("o").Captures(i).Value & " @p" & i
                Next
                ' view_doctype is kept in its own parentheses so that it joins the conditions as
                ' one term.
                sql = "select * from V_TELROVAN_03 " & where & " and " & "(" & view_doctype & ")"
                sql1 = "select WAFERID from V_TELROVAN_03 " & where & " and " & "(" & view_doctype & ")"
                sql2 = "select RUNNO from V_TELROVAN_03 " & where & " and " & "(" & view_doctype & ")"
            End If
            ' Grouping leaves one row per distinct WAFERID or RUNNO, so the counts shown are
            ' counts of distinct wafers and runs.
            sql1 = sql1 & " group by WAFERID"
            sql2 = sql2 & " group by RUNNO"

            sqlview = New DataView(get_query_table(sql, cond))
            sqltable = get_query_table(sql1, cond)
            sqltable1 = get_query_table(sql2, cond)


            ' Any error while writing the counts is dropped, and the labels keep their earlier
            ' text.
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

    ''' <summary>
    ''' The rows of a query on V_TELROVAN_03, with the values of Button26's conditions as @p0,
    ''' @p1, ... (a doubled quote in a value is one quote).
    ''' </summary>
    Private Function get_query_table(ByVal sql As String, ByVal cond As System.Text.RegularExpressions.Match) As DataTable
        Dim dt As New DataTable("V_TELROVAN_03")
        ' The connection is disposed when the Using block ends; Fill opens and closes it itself.
        Using cn As New SqlConnection(wipcon_site)
            Dim cmd As New SqlCommand(sql, cn)
            If Not cond Is Nothing Then
                Dim i As Integer
                For i = 0 To cond.Groups("v").Captures.Count - 1
                    ' Each value arrives as captured, with its quotes still doubled, so '' is
                    ' turned back into one quote: O''K is sent as O'K.
                    cmd.Parameters.AddWithValue("@p" & i, Replace(cond.Groups("v").Captures(i).Value, "''", "'"))
                Next
            End If
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
        End Using
        Return dt
    End Function

End Class
