' Stand-in for ComponentOne's C1.C1Excel.C1XLBook, handing on to NPOI (.xls), for the TELROVAN control; only the members the control calls.
Imports System.IO
Imports NPOI.HSSF.UserModel

Namespace C1.C1Excel

    Public Class XLCell
        Private _value As Object

        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal v As Object)
                _value = v
            End Set
        End Property
    End Class

    Public Class XLSheet
        Private _name As String
        Friend ReadOnly Cells As New Dictionary(Of Long, XLCell)

        Friend Sub New(ByVal name As String)
            _name = name
        End Sub

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        ''' <summary>The cell at (row, col), made on first use.</summary>
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
            Get
                Dim key As Long = CLng(row) << 16 Or col
                Dim c As XLCell = Nothing
                If Not Cells.TryGetValue(key, c) Then
                    c = New XLCell()
                    Cells(key) = c
                End If
                Return c
            End Get
        End Property
    End Class

    Public Class XLSheetCollection
        Friend ReadOnly List As New List(Of XLSheet)

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLSheet
            Get
                Return List(index)
            End Get
        End Property
    End Class

    ''' <summary>A workbook of sheets; Save writes it as an .xls file through NPOI.</summary>
    Public Class C1XLBook
        Inherits System.ComponentModel.Component

        Private ReadOnly _sheets As New XLSheetCollection()

        Public Sub New()
            Clear()
        End Sub

        Public ReadOnly Property Sheets() As XLSheetCollection
            Get
                Return _sheets
            End Get
        End Property

        ''' <summary>Leaves one empty sheet.</summary>
        Public Sub Clear()
            _sheets.List.Clear()
            _sheets.List.Add(New XLSheet("Sheet1"))
        End Sub

        ''' <summary>Numbers as numbers, text as text, Nothing and DBNull blank.</summary>
        Public Sub Save(ByVal fileName As String)
            ' This stub always writes the binary .xls format through NPOI, whatever extension
            ' fileName has; ComponentOne's C1XLBook.Save picks the file format from the extension,
            ' so a name ending in .xlsx gets OpenXML there.
            Dim wb As New HSSFWorkbook()
            Dim dateStyle As HSSFCellStyle = Nothing
            For Each sh As XLSheet In _sheets.List
                Dim ws As HSSFSheet = CType(wb.CreateSheet(sh.Name), HSSFSheet)
                For Each kv As KeyValuePair(Of Long, XLCell) In sh.Cells
                    Dim v As Object = kv.Value.Value
                    If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                    Dim r As Integer = CInt(kv.Key >> 16)
                    Dim row As NPOI.SS.UserModel.IRow = If(ws.GetRow(r), ws.CreateRow(r))
                    Dim cell As NPOI.SS.UserModel.ICell = row.CreateCell(CInt(kv.Key And &HFFFFL))
                    Select Case Type.GetTypeCode(v.GetType())
                        Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                             TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                            cell.SetCellValue(Convert.ToDouble(v))
                        Case TypeCode.Boolean
                            cell.SetCellValue(CBool(v))
                        Case TypeCode.DateTime
                            If dateStyle Is Nothing Then
                                dateStyle = CType(wb.CreateCellStyle(), HSSFCellStyle)
                                dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("yyyy/mm/dd hh:mm:ss")
                            End If
                            cell.SetCellValue(CDate(v))
                            cell.CellStyle = dateStyle
                        Case Else
                            cell.SetCellValue(v.ToString())
                    End Select
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub
    End Class

End Namespace
