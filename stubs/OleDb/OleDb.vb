' Stand-in for the Jet OLE DB engine, which cannot be had here. It keeps the members of
' System.Data.OleDb that the program calls and hands the SQL text, unchanged, to SQLite through
' Mono.Data.Sqlite; the ? values are bound by position.
Namespace System.Data.OleDb

    Public Enum OleDbType
        [Date] = 7
    End Enum

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Connection As SqliteConnection

        ' Takes the Data Source part of the Jet connection string as the SQLite file.
        Public Sub Open()
            Dim source As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                If part.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    source = part.Substring(part.IndexOf("="c) + 1).Trim().Replace("\", "/")
                End If
            Next
            Connection = New SqliteConnection("Data Source=" & source & ";FailIfMissing=True")
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        ' The name is not used: as with Jet, values bind to the ? marks in the order they were added.
        Public Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Items.Add(New OleDbParameter())
            Return Items(Items.Count - 1)
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Items.Add(New OleDbParameter With {.Value = value})
            Return Items(Items.Count - 1)
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        Private Function Prepare() As SqliteCommand
            Dim command As New SqliteCommand(sql, connection.Connection)
            For Each parameter As OleDbParameter In Parameters.Items
                command.Parameters.Add(New SqliteParameter() With {.Value = parameter.Value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ' All rows are read at once and the SQLite statement is closed, so an open reader holds no
        ' lock while the program writes through another connection, as Jet allowed.
        Public Function ExecuteReader() As OleDbDataReader
            Dim rows As New List(Of Object())
            Using command As SqliteCommand = Prepare()
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
            End Using
            Return New OleDbDataReader(rows)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly rows As List(Of Object())
        Private index As Integer = -1

        Friend Sub New(ByVal rows As List(Of Object()))
            Me.rows = rows
        End Sub

        Public Function Read() As Boolean
            index += 1
            Return index < rows.Count
        End Function

        Public Function GetString(ByVal column As Integer) As String
            Return CType(rows(index)(column), String)
        End Function

        Public Function GetDateTime(ByVal column As Integer) As DateTime
            Return CType(rows(index)(column), DateTime)
        End Function

        Public Sub Close()
        End Sub
    End Class
End Namespace
