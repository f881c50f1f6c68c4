Imports System.IO
Imports Npgsql

''' <summary>What the stand-ins keep: the database (DB_CONNECTION), the FTP root (FTP_ROOT) and the mail folder (MAIL_DIR).</summary>
Public Module Store
    Public ReadOnly FtpRoot As String = Environment.GetEnvironmentVariable("FTP_ROOT")

    ''' <summary>The first column of the first row, or Nothing; the values go as parameters @p0, @p1, …</summary>
    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using connection As New NpgsqlConnection(Environment.GetEnvironmentVariable("DB_CONNECTION"))
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                For i = 0 To values.Length - 1
                    command.Parameters.AddWithValue("p" & i, values(i))
                Next
                Dim value = command.ExecuteScalar()
                Return If(IsDBNull(value), Nothing, value)
            End Using
        End Using
    End Function

    ''' <summary>The raw messages that the mail stand-in holds for that address.</summary>
    Public Function MailsTo(ByVal address As String) As List(Of String)
        Dim folder = Environment.GetEnvironmentVariable("MAIL_DIR")
        If Not Directory.Exists(folder) Then Return New List(Of String)
        Return Directory.GetFiles(folder).Select(Function(f) File.ReadAllText(f)).
            Where(Function(m) m.Contains("To: " & address)).ToList()
    End Function
End Module
