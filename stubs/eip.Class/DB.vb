' Stand-in for the portal's eip.Class.DB helpers (oleDB, oleDBtrans) over System.Data.SqlClient,
' for the TELROVAN control; only the members the control calls.
Imports System.Data
Imports System.Data.SqlClient

Namespace eip.[Class].DB

    ''' <summary>Reads given SQL on one connection, opened on first use.</summary>
    Public Class oleDB
        Private ReadOnly conn As SqlConnection

        Public Sub New(ByVal connectionString As String)
            conn = New SqlConnection(connectionString)
        End Sub

        ''' <summary>A reader on this object's connection; close it before the next eipDR.</summary>
        Public Function eipDR(ByVal sql As String) As SqlDataReader
            If conn.State <> ConnectionState.Open Then conn.Open()
            Return New SqlCommand(sql, conn).ExecuteReader()
        End Function

        Public Function eipDT(ByVal sql As String, ByVal tableName As String) As DataTable
            Dim dt As New DataTable(tableName)
            Using da As New SqlDataAdapter(sql, conn)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function eipDV(ByVal sql As String, ByVal tableName As String) As DataView
            Return New DataView(eipDT(sql, tableName))
        End Function

        Public Sub eipCloseConnect()
            conn.Close()
        End Sub
    End Class

    ''' <summary>Runs statements in one transaction: eipTranCommand, eipExec..., then eipCommit or eipRollBack.</summary>
    Public Class oleDBtrans
        Private ReadOnly conn As SqlConnection
        Private tran As SqlTransaction

        Public Sub New(ByVal connectionString As String)
            conn = New SqlConnection(connectionString)
        End Sub

        Public Sub eipTranCommand()
            conn.Open()
            tran = conn.BeginTransaction()
        End Sub

        ''' <summary>Runs a statement in the transaction; its values, if any, as parameters (@NAME in the SQL).</summary>
        Public Function eipExec(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            Dim command As New SqlCommand(sql, conn, tran)
            command.Parameters.AddRange(parameters)
            Return command.ExecuteNonQuery()
        End Function

        Public Sub eipCommit()
            tran.Commit()
            conn.Close()
        End Sub

        Public Sub eipRollBack()
            tran.Rollback()
            conn.Close()
        End Sub
    End Class

End Namespace
