Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Runs the application's SQL on its PostgreSQL database (connection string DBConnection in web.config).</summary>
    Public Class ClassDbFunctions
        Private ReadOnly sConnectionString As String = ConfigurationManager.ConnectionStrings("DBConnection").ConnectionString

        ''' <summary>A parameter for the SQL; Nothing goes as NULL.</summary>
        Public Shared Function Param(ByVal sName As String, ByVal oValue As Object) As NpgsqlParameter
            Return New NpgsqlParameter(sName, If(oValue, DBNull.Value))
        End Function

        Public Function GetDataTable(ByVal sSql As String, ByVal ParamArray params() As NpgsqlParameter) As DataTable
            Dim dt As New DataTable
            Using con As New NpgsqlConnection(sConnectionString)
                Using cmd As New NpgsqlCommand(sSql, con)
                    cmd.Parameters.AddRange(params)
                    Using da As New NpgsqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>Runs a command and returns the number of rows it changed.</summary>
        Public Function ExecuteNonQuery(ByVal sSql As String, ByVal ParamArray params() As NpgsqlParameter) As Integer
            Using con As New NpgsqlConnection(sConnectionString)
                con.Open()
                Using cmd As New NpgsqlCommand(sSql, con)
                    cmd.Parameters.AddRange(params)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function
    End Class
End Namespace
