' Needs the database of stubs/sqlserver.sh. The cases share its head-code table, so they stay in one class.
Public Class DAL_GLHeadCodeTests

    Private Shared Sub PutHeadCodes(ParamArray Codes() As String)
        Dim StrConn As String = Environment.GetEnvironmentVariable("WELNONO_CONNSTR")
        If String.IsNullOrEmpty(StrConn) Then StrConn = "Server=localhost;Database=welnono_fas;User ID=welnono;Password=welnono"
        Using Conn As New MySqlConnection(StrConn)
            Conn.Open()
            Using Cmd As New MySqlCommand("DELETE FROM FAS_GLHEADCODE", Conn)
                Cmd.ExecuteNonQuery()
            End Using
            For Each Code In Codes
                Using Cmd As New MySqlCommand("INSERT INTO FAS_GLHEADCODE (HEADCODE, HEADNAME) VALUES (@code, @name)", Conn)
                    Cmd.Parameters.AddWithValue("@code", Code)
                    Cmd.Parameters.AddWithValue("@name", "Head " & Code)
                    Cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RowsComeBackAsXml()
        PutHeadCodes("2000", "1000")
        Dim StrResult = New DAL_GLHeadCode().FnFetchHeadDetl("U1")
        Assert.Equal("-1", StrResult(0))
        Assert.Matches("<HEADCODE>1000</HEADCODE>(.|\n)*<HEADCODE>2000</HEADCODE>", StrResult(1))
        Assert.Contains("<HEADNAME>Head 2000</HEADNAME>", StrResult(1))
        Assert.Null(StrResult(2))
    End Sub

    <Fact>
    Public Sub NoRowsGiveZeroAndNoXml()
        PutHeadCodes()
        Assert.Equal(New String() {"0", Nothing, Nothing}, New DAL_GLHeadCode().FnFetchHeadDetl("U1"))
    End Sub

    <Fact>
    Public Sub FailureReachesTheCaller()
        Dim StrOld As String = Environment.GetEnvironmentVariable("WELNONO_CONNSTR")
        Environment.SetEnvironmentVariable("WELNONO_CONNSTR", "Server=localhost;Port=1;User ID=nobody")
        Try
            Assert.Throws(Of MySqlException)(Function() New DAL_GLHeadCode().FnFetchHeadDetl("U1"))
        Finally
            Environment.SetEnvironmentVariable("WELNONO_CONNSTR", StrOld)
        End Try
    End Sub

End Class
