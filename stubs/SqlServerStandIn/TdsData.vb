' Stand-in for Microsoft SQL Server for the TELROVAN control's tests and demo: little-endian TDS data writer and reader.
Imports System.IO
Imports System.Text

''' <summary>Builds a TDS token stream (little-endian, UTF-16 strings).</summary>
Friend Class TdsBuffer
    Private ReadOnly _ms As New MemoryStream()

    Public Sub U8(v As Integer)
        _ms.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        U8(v)
        U8(v >> 8)
    End Sub

    Public Sub U32(v As Long)
        For i As Integer = 0 To 3
            U8(CInt((v >> (8 * i)) And &HFF))
        Next
    End Sub

    Public Sub U64(v As Long)
        For i As Integer = 0 To 7
            U8(CInt((v >> (8 * i)) And &HFF))
        Next
    End Sub

    Public Sub Bytes(b As Byte())
        _ms.Write(b, 0, b.Length)
    End Sub

    ''' <summary>B_VARCHAR: length in characters (one byte), then UTF-16.</summary>
    Public Sub BVarChar(s As String)
        U8(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>US_VARCHAR: length in characters (two bytes), then UTF-16.</summary>
    Public Sub UsVarChar(s As String)
        U16(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Function ToArray() As Byte()
        Return _ms.ToArray()
    End Function
End Class

''' <summary>Reads a TDS request body.</summary>
Friend Class TdsReader
    Private ReadOnly _b As Byte()
    Public Pos As Integer

    Public Sub New(b As Byte(), Optional start As Integer = 0)
        _b = b
        Pos = start
    End Sub

    Public ReadOnly Property Remaining As Integer
        Get
            Return _b.Length - Pos
        End Get
    End Property

    Public Function Peek() As Integer
        Return _b(Pos)
    End Function

    Public Function U8() As Integer
        Pos += 1
        Return _b(Pos - 1)
    End Function

    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(_b, Pos - 2)
    End Function

    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(_b, Pos - 4)
    End Function

    Public Function U32() As Long
        Pos += 4
        Return BitConverter.ToUInt32(_b, Pos - 4)
    End Function

    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(_b, Pos - 8)
    End Function

    Public Function Bytes(n As Integer) As Byte()
        If n < 0 OrElse n > Remaining Then Throw New InvalidDataException("truncated TDS request")
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(_b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function

    ''' <summary>UTF-16 text of n characters.</summary>
    Public Function Chars(n As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(n * 2))
    End Function

    Public Function BVarChar() As String
        Return Chars(U8())
    End Function

    ''' <summary>A PLP value: total length (8 bytes), chunks (4-byte length + data), 0 terminator. Nothing for NULL.</summary>
    Public Function Plp() As Byte()
        Dim total As Long = I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n As Integer = I32()
            If n = 0 Then Exit Do
            ms.Write(Bytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function
End Class
