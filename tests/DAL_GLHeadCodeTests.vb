' Needs the database of stubs/sqlserver.sh. The cases share its head-code table, so they stay in one class.
Public Class DAL_GLHeadCodeTests

    Private Shared Function OpenConn() As MySqlConnection
        Dim StrConn As String = Environment.GetEnvironmentVariable("WELNONO_CONNSTR")
        If String.IsNullOrEmpty(StrConn) Then StrConn = "Server=localhost;Database=welnono_fas;User ID=welnono;Password=welnono"
        Dim Conn As New MySqlConnection(StrConn)
        Conn.Open()
        Return Conn
    End Function

    ''' <summary>
    ''' Runs one statement on a fresh connection, then disposes both the command and the connection.
    ''' </summary>
    Private Shared Sub RunSql(ByVal StrSql As String)
        Using Conn = OpenConn(), Cmd As New MySqlCommand(StrSql, Conn)
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Empties the head-code table, then inserts each given code named "Head " plus the code.
    ''' Calling it with no arguments leaves the table empty.
    ''' </summary>
    Private Shared Sub PutHeadCodes(ParamArray Codes() As String)
        RunSql("DELETE FROM FAS_GLHEADCODE")
        Using Conn = OpenConn()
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
        ' The codes go in as 2000 and then 1000, so the pattern below, which needs 1000 before
        ' 2000, checks that rows come back ordered by code rather than in insert order.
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
    Public Sub NoTableAfterRowsGivesZero()
        PutHeadCodes("1000")
        Dim ObjDAL As New DAL_GLHeadCode()
        Assert.Equal("-1", ObjDAL.FnFetchHeadDetl("U1")(0))
        ' The replacement procedure selects nothing, so the DataSet holds no table at all rather
        ' than an empty one. That case must also give "0".
        RunSql("CREATE OR REPLACE PROCEDURE FAS_SGLHEADCODELIST() BEGIN END")
        Try
            Assert.Equal(New String() {"0", Nothing, Nothing}, ObjDAL.FnFetchHeadDetl("U1"))
        Finally
            ' Reruns the schema script to restore the real procedure for the other cases. The
            ' relative path resolves against the test's working directory.
            RunSql(IO.File.ReadAllText("../../../../src/schema.sql"))
        End Try
    End Sub

    <Fact>
    Public Sub FailureReachesTheCaller()
        Dim StrOld As String = Environment.GetEnvironmentVariable("WELNONO_CONNSTR")
        ' Nothing listens on port 1, so the connection fails. The MySqlException must reach the
        ' caller and not be turned into a result code.
        Environment.SetEnvironmentVariable("WELNONO_CONNSTR", "Server=localhost;Port=1;User ID=nobody")
        Try
            Assert.Throws(Of MySqlException)(Function() New DAL_GLHeadCode().FnFetchHeadDetl("U1"))
        Finally
            ' Restores the old value, even if it was unset, so later cases reach the database
            ' again.
            Environment.SetEnvironmentVariable("WELNONO_CONNSTR", StrOld)
        End Try
    End Sub

End Class
