Imports System.Configuration
Imports MySqlConnector

' MariaDB access for mainform; the connection string "PKCodeDB" is in App.config.
Module DBModule
    ' Values of the last DBQueryReader, row by row and column by column, as text.
    Public sqlDataQuery As New List(Of String)

    ' Runs a SELECT into sqlDataQuery and returns how many values it holds.
    Public Function DBQueryReader(ByVal sql As String) As Integer
        sqlDataQuery.Clear()
        Using conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("PKCodeDB").ConnectionString),
              cmd As New MySqlCommand(sql, conn)
            conn.Open()
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    For i = 0 To reader.FieldCount - 1
                        sqlDataQuery.Add(Convert.ToString(reader.GetValue(i)))
                    Next
                End While
            End Using
        End Using
        Return sqlDataQuery.Count
    End Function

    ' Runs an INSERT or DELETE; False when the database refuses it.
    Public Function DBCommand(ByVal sql As String) As Boolean
        Try
            Using conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("PKCodeDB").ConnectionString),
                  cmd As New MySqlCommand(sql, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As MySqlException
            Return False
        End Try
    End Function

    ' The first column of the first row as text; empty when there is no row.
    Public Function DBQueryScalar(ByVal sql As String) As String
        Using conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("PKCodeDB").ConnectionString),
              cmd As New MySqlCommand(sql, conn)
            conn.Open()
            Return Convert.ToString(cmd.ExecuteScalar())
        End Using
    End Function
End Module
