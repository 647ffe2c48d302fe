' Reads the query panel's filter fields, builds SQL over the view dbo.V_TELROVAN_03, runs it
' through eip.Class.DB.oleDB connections made from wipcon_site, binds the rows to C1FlexGrid3,
' shows two counts in Label69 and Label53, and switches TabControl1 to TabPage2. Typed values pass
' through SqlLiteral before going inside quoted conditions, the row limit passes through Val, and
' the default condition view_doctype is inserted as SQL text. A second handler moves the state
' flag fflag(3) to A and changes which panels and buttons are available. A third copies whatever
' C1FlexGrid3 holds into a C1XLBook sheet, saves it and opens it, so it exports the result of the
' last query.
Imports System.Data.SqlClient
Imports eip.Class.XML
Imports eip.Class.ProductMode
Imports eip.Class.DataEncrypt.DataEncrypt
Imports System.Drawing.Printing

Imports System.Windows.Forms
Imports System.Data
Imports C1.Win.C1FlexGrid
Partial Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Trims the value and doubles each single quote so the result can sit between the quotes the
    ''' callers add, for example "  ab'c " becomes ab''c. It adds no quotes of its own, so every
    ''' caller writes the surrounding ' characters itself.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As String) As String
        Return Replace(Trim(value), "'", "''")
    End Function

    ''' <summary>
    ''' Builds three queries over dbo.V_TELROVAN_03 that share one WHERE clause. The first returns
    ''' all columns for the grid, the second groups WAFERID for the wafer count, and the third
    ''' groups RUNNO for the lot count. Any new filter must be added to all three strings, or the
    ''' counts stop matching the grid.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        ' One oleDB object is made for each of the three queries, and all three use the same
        ' wipcon_site, so the grid and both counts come from the same source.
        Dim c_wipcon As New eip.Class.DB.oleDB(wipcon_site)
        Dim c_wipcon1 As New eip.Class.DB.oleDB(wipcon_site)
        Dim c_wipcon2 As New eip.Class.DB.oleDB(wipcon_site)
        Dim dtlist_total As DataTable, dtlist_cacl As DataTable
        Dim dvlist_total As DataView
        Dim sqlcommand As String
        ' iflag is "T" once a where has been written, and "F" before that. Each filter reads it to
        ' choose between starting the clause with where and extending it with and.
        Dim iflag As String
        Dim sqlcommand1 As String
        Dim sqlcommand2 As String
        If ComboBox14.Text <> "" Then
            ' Val reads only the leading number of the text: "50" gives top 50, "50 rows" gives
            ' top 50, and "abc" gives top 0. In the two grouped queries, TOP caps the number of
            ' groups rather than rows, so with top 20 and 35 distinct wafers the wafer count shows
            ' 20.
            sqlcommand = "select top " & Val(Trim(ComboBox14.Text)) & " * from dbo.V_TELROVAN_03"
            sqlcommand1 = "select top " & Val(Trim(ComboBox14.Text)) & " WAFERID from dbo.V_TELROVAN_03"
            sqlcommand2 = "select top " & Val(Trim(ComboBox14.Text)) & " RUNNO from dbo.V_TELROVAN_03"
        Else
            ' An empty limit box leaves all three queries unlimited.
            sqlcommand = "select * from dbo.V_TELROVAN_03"
            sqlcommand1 = "select WAFERID from dbo.V_TELROVAN_03"
            sqlcommand2 = "select RUNNO from dbo.V_TELROVAN_03"
        End If

        ' q 默认条件 
        If Trim(view_doctype) <> "" Then
            ' view_doctype is wrapped in parentheses so an or inside it cannot bind with the and
            ' conditions appended later. For example, A or B becomes where (A or B) and DOCNO =
            ' '...', not A or (B and DOCNO = ...).
            sqlcommand = sqlcommand & " where (" & view_doctype & ")"
            sqlcommand1 = sqlcommand1 & " where (" & view_doctype & ")"
            sqlcommand2 = sqlcommand2 & " where (" & view_doctype & ")"
            iflag = "T"
        Else
            iflag = "F"
            ' With a blank default condition the handler leaves before any query runs, so the
            ' grid, labels and selected tab keep their previous state. Execution continues past
            ' this point only with iflag = "T", so each filter below is appended with and.
            Exit Sub
        End If

        ' Combo-box filters compare against the value get_filit returns for index 0 of the combo
        ' text, not against the whole displayed text.
        If ComboBox8.Text <> "" Then
            If iflag = "F" Then
                ' Every filter block edits all three strings in the same way, so the grid query
                ' and the two grouped queries always carry identical conditions.
                sqlcommand = sqlcommand & " where DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " where DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " where DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " and DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " and DOCTYPE = '" & SqlLiteral(get_filit(ComboBox8.Text, 0)) & "'"
            End If
        End If
        ' Equality filters match the trimmed text exactly. A filter field left empty adds no
        ' condition at all, rather than a condition on an empty value.
        If TextBox61.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and DOCNO = '" & SqlLiteral(TextBox61.Text) & "'"
            End If
        End If
        If TextBox62.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where OPID = '" & SqlLiteral(TextBox62.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where OPID = '" & SqlLiteral(TextBox62.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where OPID = '" & SqlLiteral(TextBox62.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and OPID = '" & SqlLiteral(TextBox62.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and OPID = '" & SqlLiteral(TextBox62.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and OPID = '" & SqlLiteral(TextBox62.Text) & "'"
            End If
        End If
        ' UDATE has an inclusive lower bound here and an inclusive upper bound in the next block.
        ' Either bound may be given alone, for example only TextBox63 filled gives an open-ended
        ' range from that date.
        If TextBox63.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and UDATE >= '" & SqlLiteral(TextBox63.Text) & "'"
            End If
        End If
        ' Upper UDATE bound. It is compared as the quoted text typed, so its format has to be one
        ' the database can compare against UDATE.
        If TextBox64.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and UDATE <= '" & SqlLiteral(TextBox64.Text) & "'"
            End If
        End If
        ' MATERIALID range, inclusive at both ends. If the column holds text, ordering follows the
        ' database collation, so M10 sorts before M9.
        If TextBox42.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and MATERIALID >= '" & SqlLiteral(TextBox42.Text) & "'"
            End If
        End If
        ' Upper MATERIALID bound, paired with the lower bound above. If the lower bound is greater
        ' than this one, no rows match.
        If TextBox17.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and MATERIALID <= '" & SqlLiteral(TextBox17.Text) & "'"
            End If
        End If
        ' UTIME range, built like the UDATE pair and independent of it. Both pairs may be filled
        ' and are then combined with and.
        If TextBox13.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and UTIME >= '" & SqlLiteral(TextBox13.Text) & "'"
            End If
        End If

        If TextBox20.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and UTIME <= '" & SqlLiteral(TextBox20.Text) & "'"
            End If
        End If

        ' From here on, each warehouse, inventory, requisite and memo field is an exact-match
        ' condition built the same way as DOCNO.
        If TextBox66.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and OUT_WAREHOUSE_ID = '" & SqlLiteral(TextBox66.Text) & "'"
            End If
        End If


        If TextBox65.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and OUT_INVENTORY_DOC = '" & SqlLiteral(TextBox65.Text) & "'"
            End If
        End If

        If TextBox68.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and REQUISITE_DOC = '" & SqlLiteral(TextBox68.Text) & "'"
            End If
        End If
        ' MEMO is compared with = after trimming, so only a memo that matches exactly is found,
        ' not one that merely contains the text.
        If TextBox70.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and MEMO = '" & SqlLiteral(TextBox70.Text) & "'"
            End If
        End If


        If TextBox67.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and NG_WAREHOUSE_ID = '" & SqlLiteral(TextBox67.Text) & "'"
            End If
        End If


        If TextBox69.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and NG_INVENTORY_DOC = '" & SqlLiteral(TextBox69.Text) & "'"
            End If
        End If

        '''''''''''''RUNNO 起始和终止位置
        If TextBox16.Text <> "" Then
            ' The RUNNO bounds filter the grid rows and also limit which lots the RUNNO grouping
            ' can count.
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and RUNNO >= '" & SqlLiteral(TextBox16.Text) & "'"
            End If
        End If
        If TextBox19.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and RUNNO <= '" & SqlLiteral(TextBox19.Text) & "'"
            End If
        End If

        '''''''''''''waferid 起始和终止位置
        If TextBox27.Text <> "" Then
            ' The WAFERID bounds filter the grid rows and also the groups counted by the WAFERID
            ' query. With start W01 and end W05, both W01 and W05 are included.
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and WAFERID >= '" & SqlLiteral(TextBox27.Text) & "'"
            End If
        End If
        If TextBox30.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and WAFERID <= '" & SqlLiteral(TextBox30.Text) & "'"
            End If
        End If


        ' PRODUCTID range, inclusive at both ends, built in the same way as the MATERIALID pair.
        If TextBox47.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and PRODUCTID >= '" & SqlLiteral(TextBox47.Text) & "'"
            End If
        End If
        If TextBox46.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and PRODUCTID <= '" & SqlLiteral(TextBox46.Text) & "'"
            End If
        End If

        If TextBox26.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
                sqlcommand1 = sqlcommand1 & " where MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
                sqlcommand2 = sqlcommand2 & " where MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
                sqlcommand1 = sqlcommand1 & " and MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
                sqlcommand2 = sqlcommand2 & " and MO_DOCNO = '" & SqlLiteral(TextBox26.Text) & "'"
            End If
        End If

        ' MO_DOCTYPE and SHIFTID are combo filters, so they use the get_filit value like DOCTYPE
        ' above.
        If ComboBox12.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " where MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " where MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " and MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " and MO_DOCTYPE = '" & SqlLiteral(get_filit(ComboBox12.Text, 0)) & "'"
            End If
        End If


        If ComboBox11.Text <> "" Then
            If iflag = "F" Then
                sqlcommand = sqlcommand & " where SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " where SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " where SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
                iflag = "T"
            Else
                sqlcommand = sqlcommand & " and SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
                sqlcommand1 = sqlcommand1 & " and SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
                sqlcommand2 = sqlcommand2 & " and SHIFTID = '" & SqlLiteral(get_filit(ComboBox11.Text, 0)) & "'"
            End If
        End If


        ' group by is added only after every condition, because SQL requires WHERE to come before
        ' GROUP BY. Each distinct WAFERID becomes one row, and NULL values together form one
        ' group, so the row count of this result is the number of distinct wafers.
        sqlcommand1 = sqlcommand1 & " group by WAFERID"
        ' The same applies to RUNNO, so the row count of this result is the number of distinct
        ' lots.
        sqlcommand2 = sqlcommand2 & " group by RUNNO"


        ' The full query is returned as a DataView, which becomes the grid's data source below.
        dvlist_total = c_wipcon.eipDV(sqlcommand, "V_TELROVAN_03")


        ' Only the row counts of these two tables are used, so their content matters only through
        ' the grouping.
        dtlist_total = c_wipcon1.eipDT(sqlcommand1, "V_TELROVAN_03")
        dtlist_cacl = c_wipcon2.eipDT(sqlcommand2, "V_TELROVAN_03")

        ' Any exception while reading the counts is caught and ignored, which leaves Label69 and
        ' Label53 showing their previous text while the grid is still rebound below.
        Try
            Label69.Text = Convert.ToString(dtlist_total.Rows.Count)
            Label53.Text = Convert.ToString(dtlist_cacl.Rows.Count)
        Catch ex As Exception

        End Try

        ' Assigning DataSource replaces whatever the grid showed before, so the grid now holds the
        ' result of this query, which is also what Button24 exports.
        C1FlexGrid3.DataSource = dvlist_total

        Panel6.Visible = False
        TabControl1.Visible = True
        TabControl1.Show()
        TabControl1.SelectedTab = TabPage2
        ' list_get_cacl runs only after the grid has been rebound and TabPage2 selected.
        list_get_cacl()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The click does anything only when fflag(3) is "I" or "E". For any other value, the
        ' panels, buttons and flag stay as they are.
        If fflag(3) = "I" Or fflag(3) = "E" Then
            fflag(3) = "A"
            ' The flag is set to "A" before OpEnabled and buttom_enabled run, so both calls see
            ' the new state.
            OpEnabled(False)

            TabControl1.Visible = True
            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel6.Visible = False
            ' The mask string is passed to buttom_enabled unchanged along with limitButtons.
            buttom_enabled(limitButtons, "111000000011111111111111111111")
        End If
    End Sub

   
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        '''' export excel 
        Dim j As Integer, k As Integer
        Dim fn As String
        ' Clear discards the cells of any earlier export before the new one is written.
        C1XLBook1.Clear()

        C1XLBook1.Sheets(0).Name = "data"

        ' Both loops start at index 0, so row 0 and column 0 of the grid, including any fixed rows
        ' or columns, are copied to the same cell positions on the sheet. An empty grid produces
        ' an empty sheet.
        For j = 0 To C1FlexGrid3.Rows.Count - 1
            For k = 0 To C1FlexGrid3.Cols.Count - 1
                C1XLBook1.Sheets(0)(j, k).Value = C1FlexGrid3.GetData(j, k)
            Next
        Next

        ' The file name joins a fixed prefix, the value of GetSystemDate and userid. A second
        ' export by the same user that gets the same GetSystemDate value overwrites the earlier
        ' file.
        fn = "c:\exportexcel\" & "hello" & GetSystemDate() & userid & ".xls"
        C1XLBook1.Save(fn)
        ' Process.Start opens the saved workbook with the program the system associates with .xls
        ' files. It runs only after Save returns.
        System.Diagnostics.Process.Start(fn)
        Return
    End Sub
End Class
