' Stand-in for the Jet 4.0 OLE DB provider, which can't be had here. These types take the place
' of System.Data.OleDb's for the program (a type of the project's own source wins over the one
' in System.Data) and hand the work on to SQLite through Mono.Data.Sqlite: the .mdb file is an
' SQLite database. Only the members the program calls are here. The Jet database password is
' kept in the file's table MSysPassword and checked on Open.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' Returns the value of a key=value pair of the connection string, or Nothing. Keys are
        ''' matched trimmed and in any case.
        ''' </summary>
        Private Function Value(ByVal key As String) As String
            For Each pair As String In ConnectionString.Split(";"c)
                Dim eq As Integer = pair.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(pair.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return pair.Substring(eq + 1)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Like Jet, this fails when the file is missing or when the database has a password and
        ''' the connection string doesn't carry the same one.
        ''' </summary>
        Public Sub Open()
            Dim file As String = Value("Data Source").Replace("\", "/")
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Sqlite = New SqliteConnection("Data Source=" & file)
            Sqlite.Open()
            Dim stored As String = StoredPassword()
            If stored <> "" AndAlso stored <> Value("jet oledb:database Password") Then
                Close()
                Throw New InvalidOperationException("Wrong database password.")
            End If
        End Sub

        ''' <summary>The password kept in the file; "" when none was ever set (no MSysPassword).</summary>
        Friend Function StoredPassword() As String
            Using cmd As New SqliteCommand("SELECT Password FROM MSysPassword", Sqlite)
                Try
                    Return If(cmd.ExecuteScalar(), "").ToString()
                Catch ex As SqliteException
                    Return ""
                End Try
            End Using
        End Function

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Shared Sub ReleaseObjectPool()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter With {.Value = value})
        End Function

        Public Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter)
        End Function

        Public Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            List.Add(parameter)
            Return parameter
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return List(index)
            End Get
        End Property

        ''' <summary>Values in order: OLE DB binds them to the "?" marks by position.</summary>
        Friend Function Values() As Object()
            Return List.Select(Function(p) If(p.Value, DBNull.Value)).ToArray()
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly Sql As String
        Private ReadOnly Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.Sql = sql
            Me.Connection = connection
        End Sub

        Friend Function Command() As SqliteCommand
            Dim cmd As New SqliteCommand(Sql, Connection.Sqlite)
            For Each v As Object In Parameters.Values()
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            If Connection.Sqlite Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery requires an open connection.")
            Dim words As String() = Sql.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 5 AndAlso String.Join(" ", words, 0, 3).ToUpperInvariant() = "ALTER DATABASE PASSWORD" Then
                Return SetPassword()
            End If
            Using cmd As SqliteCommand = Command()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Jet's ALTER DATABASE PASSWORD new old, with both values given as parameters (NULL for
        ''' none): the old one must match the password kept in the file.
        ''' </summary>
        Private Function SetPassword() As Integer
            Dim values As Object() = Parameters.Values()
            Dim newPass As String = If(TypeOf values(0) Is DBNull, "", values(0).ToString())
            Dim oldPass As String = If(TypeOf values(1) Is DBNull, "", values(1).ToString())
            If Connection.StoredPassword() <> oldPass Then Throw New InvalidOperationException("Wrong database password.")
            Using cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS MSysPassword(Password TEXT); DELETE FROM MSysPassword; INSERT INTO MSysPassword VALUES(?)", Connection.Sqlite)
                cmd.Parameters.Add(New SqliteParameter With {.Value = newPass})
                cmd.ExecuteNonQuery()
            End Using
            Return 0
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly SelectCommand As OleDbCommand
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
            Me.Connection = connection
        End Sub

        ''' <summary>Opens a closed connection itself and closes it again afterwards.</summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim opened As Boolean = Connection.Sqlite Is Nothing
            If opened Then Connection.Open()
            Try
                Using cmd As SqliteCommand = SelectCommand.Command(), adapter As New SqliteDataAdapter(cmd)
                    Return adapter.Fill(dataSet)
                End Using
            Finally
                If opened Then Connection.Close()
            End Try
        End Function
    End Class
End Namespace
