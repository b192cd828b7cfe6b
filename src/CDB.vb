Imports System.Data.SqlClient

Public Class CDB
    Private connectionString As String

    Public Sub New(connectionString As String)
        Me.connectionString = connectionString
    End Sub

    ' SELECT 결과를 DataTable로 반환 (행이 없어도 열은 남는다)
    Public Function GetDataTable(sql As String) As DataTable
        Dim dt As DataTable = New DataTable()

        Using connection As SqlConnection = New SqlConnection(connectionString)
            Dim adapter As SqlDataAdapter = New SqlDataAdapter(sql, connection)
            adapter.Fill(dt)
        End Using

        Return dt
    End Function
End Class
