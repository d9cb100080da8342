' Stand-in for the framework's TTDataAccess assembly: runs stored procedures on the MariaDB that
' stubs/sqlserver.sh sets up, in place of the system's SQL Server.
Namespace TTDataAccess.FRW.TTDataAccess

    Public Class DataAccess
    End Class

    Public Class DAComCon
        ''' <summary>
        ''' Runs the stored procedure on the database that WELNONO_CONNSTR names (by default the local
        ''' one of stubs/sqlserver.sh) and returns what it selects. In the real framework the unique ID
        ''' picks the user's session; this stand-in has one database for all.
        ''' </summary>
        Public Function FuncSPRtnDS(ByVal StrUnqID As String, ByVal StrSPName As String) As DataSet
            Dim StrConn As String = Environment.GetEnvironmentVariable("WELNONO_CONNSTR")
            If String.IsNullOrEmpty(StrConn) Then
                StrConn = "Server=localhost;Database=welnono_fas;User ID=welnono;Password=welnono"
            End If
            Dim DSObj As New DataSet
            Using Conn As New MySqlConnection(StrConn), Cmd As New MySqlCommand(StrSPName, Conn)
                Cmd.CommandType = CommandType.StoredProcedure
                Using Adapter As New MySqlDataAdapter(Cmd)
                    Adapter.Fill(DSObj)
                End Using
            End Using
            Return DSObj
        End Function
    End Class

End Namespace
