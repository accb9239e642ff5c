''' <summary>Seats, the trial licence and registration, as frmLogin, frmContainer, frmActiveUsers and frmClientRegister use them.</summary>
<Collection("Server")>
Public Class SeatTests

    ''' <summary>
    ''' Touching the fixture starts the shared server, its admin login and the keep-alive timer
    ''' before any test here runs.
    ''' </summary>
    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>
    ''' Each call builds a new remoting proxy to the server's busDocumentTransfer on the port the
    ''' fixture chose.
    ''' </summary>
    Private Shared Function Transfer() As busDocumentTransfer
        Return CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
    End Function


    ''' <summary>
    ''' Tests index this array expecting the fixture's seat first and later logins after it, and the
    ''' first test asserts that order.
    ''' </summary>
    Private Shared Function Seats() As DataRow()
        Return Transfer().GetActiveUsrs().Rows.Cast(Of DataRow).ToArray()
    End Function

    ''' <summary>Logs out every seat but the fixture's (a test's extra admin login may still hold one) and returns the fixture's.</summary>
    Private Shared Function OnlyFixtureSeat() As String
        ' Skip(1) relies on the fixture's seat being the first row, and Single then throws if more
        ' than one seat remains.
        For Each extra As DataRow In Seats().Skip(1)
            Transfer().Logout(extra("UniqueID").ToString)
        Next
        Return Seats().Single()("UniqueID").ToString
    End Function

    <Fact>
    Public Sub LoginTakesASeatKeptAliveAndFreedUpToTheTrialLimit()
        Dim fixtureSeat As String = OnlyFixtureSeat()
        Dim users As New busUsers
        ' With only the fixture seat held, this login takes the trial's second seat and stores its
        ' ID in SharedItems.LoginUniqueID.
        users.ValidateLogin("admin", "secret")
        Dim mine As String = SharedItems.LoginUniqueID
        Assert.Equal({fixtureSeat, mine}, Seats().Select(Function(r) r("UniqueID").ToString))
        Dim lapses As Date = CDate(Seats()(1)("TimeStamp"))
        ' The pause makes the renewed time stamp measurably later than the one read before.
        Threading.Thread.Sleep(50)
        users.KeepLicUpToDate(mine)
        Assert.True(CDate(Seats()(1)("TimeStamp")) > lapses)
        ' Both trial seats are now held, so a third login is refused.
        Dim ex As Exception = Assert.Throws(Of Exception)(Function() users.ValidateLogin("admin", "secret"))
        Assert.StartsWith("Maximum user count reached.", ex.Message)
        users.LogOut()
        Assert.Equal(fixtureSeat, Seats().Single()("UniqueID").ToString)
        ' LogOut frees this test's seat, and LoginUniqueID is shared, so it is set back for later
        ' tests.
        SharedItems.LoginUniqueID = fixtureSeat
    End Sub

    ''' <summary>Lets a seat's lease run out, as it does when its client ends without logging out.</summary>
    Private Shared Sub Lapse(ByVal UniqueID As String)
        Dim i As Integer = SharedItems.ActiveUsers.FindIndex(Function(u) u.UniqueID = UniqueID)
        Dim seat As CommomStructures.UserLog = SharedItems.ActiveUsers(i)
        ' A time stamp one second in the past is enough for the server to treat the seat as
        ' lapsed.
        seat.TimeStamp = DateTime.Now.AddSeconds(-1)
        SharedItems.ActiveUsers(i) = seat
    End Sub

    <Fact>
    Public Sub LapsedSeatIsGivenBackBeforeLoginCountsAndActiveUsersLists()
        Dim fixtureSeat As String = OnlyFixtureSeat()
        Dim users As New busUsers
        Try
            users.ValidateLogin("admin", "secret")
            Lapse(SharedItems.LoginUniqueID)
            ' The trial's second seat is free again.
            users.ValidateLogin("admin", "secret")
            Lapse(SharedItems.LoginUniqueID)
            ' The second lapsed seat is gone from GetActiveUsrs too, so listing also drops lapsed
            ' seats.
            Assert.Equal(fixtureSeat, Seats().Single()("UniqueID").ToString)
        Finally
            SharedItems.LoginUniqueID = fixtureSeat
        End Try
    End Sub

    <Fact>
    Public Sub ExpiredTrialRefusesLogin()
        Try
            ' Writes a licence file whose expiry date is yesterday.
            Call New busOther().SaveEncrptedFile("Unregistered", 2, Date.Today.AddDays(-1))
            Dim ex As Exception = Assert.Throws(Of Exception)(Function() New busUsers().ValidateLogin("admin", "secret"))
            Assert.Equal("Registration expired.", ex.Message)
        Finally
            File.Delete(ServerFixture.Licence)
        End Try
        ' With the file deleted, the server reports itself unexpired, so later tests can still log
        ' in.
        Assert.False(Transfer().HasServerExpired())
    End Sub

    ''' <summary>frmClientRegister's first step on a key: every third character, then the last one.</summary>
    Private Shared Function Straighten(ByVal Key As String) As String
        ' For a 7-character key "ABCDEFG", (7+2)\3 = 3 picks indexes 0, 3 and 6 to give "ADG", and
        ' the last character makes "ADGG".
        Dim s As String = String.Concat(Enumerable.Range(0, (Key.Length + 2) \ 3).Select(Function(i) Key(i * 3)))
        Return s & Key.Substring(Key.Length - 1)
    End Function

    <Fact>
    Public Sub RequestCodeIsGeneratedAndAKeyThatDoesNotDecodeIsRefused()
        ' The request code the server generates equals the text of its licence file.
        Assert.Equal(File.ReadAllText(ServerFixture.Licence), Transfer().GenerateNewCode())
        Dim request As String = New busOther().Decrypt(Straighten(Transfer().GetNewCode("Unregistered")))
        Assert.Matches("^MACADDRESS=.+;MAXUSERS=0;ExpiresOn=\d{4}-\d\d-\d\d$", request)
        ' A key that does not decode throws, which the registration form depends on to refuse it.
        Assert.ThrowsAny(Of Exception)(Function() New busOther().Decrypt(Straighten("NOT-A-REAL-ACTIVATION-KEY-0123456789")))
    End Sub

End Class
