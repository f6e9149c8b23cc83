' Stand-in for Microsoft Access (a host program that can't be had here), under the full name the
' program creates. CompactRepair writes a compacted copy of the database through the same SQLite
' engine as the Jet stand-in (OleDb.vb).
Imports Mono.Data.Sqlite

Namespace Global.Microsoft.Office.Interop.Access

    Public Class Application

        Public Function CompactRepair(ByVal SourceFile As String, ByVal DestinationFile As String, ByVal LogFile As Boolean) As Boolean
            Using conn As New SqliteConnection("Data Source=" & SourceFile.Replace("\", "/")), cmd As New SqliteCommand("VACUUM INTO ?", conn)
                conn.Open()
                cmd.Parameters.Add(New SqliteParameter With {.Value = DestinationFile.Replace("\", "/")})
                cmd.ExecuteNonQuery()
            End Using
            Return True
        End Function

        Public Sub Quit()
        End Sub
    End Class
End Namespace
