Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Runs SQL against the database of the "BedShift" connection string; values go in as the
    ''' parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Friend Module Db
        Friend Function Connect() As NpgsqlConnection
            Dim oConn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("BedShift").ConnectionString)
            oConn.Open()
            Return oConn
        End Function

        Friend Function NewCommand(ByVal oConn As NpgsqlConnection, ByVal sSql As String, ByVal ParamArray aValues() As Object) As NpgsqlCommand
            Dim oCmd As New NpgsqlCommand(sSql, oConn)
            For i = 0 To aValues.Length - 1
                oCmd.Parameters.AddWithValue("p" & i, If(aValues(i), DBNull.Value))
            Next
            Return oCmd
        End Function

        Friend Function GetTable(ByVal sSql As String, ByVal ParamArray aValues() As Object) As DataTable
            Dim oDt As New DataTable()
            Using oConn = Connect(), oCmd = NewCommand(oConn, sSql, aValues), oReader = oCmd.ExecuteReader()
                oDt.Load(oReader)
            End Using
            Return oDt
        End Function
    End Module
End Namespace
