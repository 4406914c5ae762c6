Imports EDC46

''' <summary>The fetch jobs of EDCClass, each against a web source on localhost.</summary>
Public Class ScheduleTests
    Inherits StartupFolderTest

    ''' <summary>
    ''' Set when the test object is made, so every expected file name and date in a test uses the
    ''' same day.
    ''' </summary>
    Private ReadOnly Tomorrow As Date = Date.Today.AddDays(1)

    ' Hour h of tomorrow at node 51291, priced 20 + h.
    Private Function DayAheadJson(ByVal Count As Integer) As String
        ' Builds Count items; for example, h = 3 gives "T03:00:00" and price 23, and Count 0 gives
        ' {"items":[]}. The doubled braces are literal braces in String.Format.
        Return "{""items"":[" & String.Join(",", Enumerable.Range(0, Count).Select(Function(h) String.Format(
            "{{""datetime_beginning_ept"":""{0:yyyy-MM-dd}T{1:00}:00:00"",""pnode_id"":51291,""pnode_name"":""NODE A"",""total_lmp_da"":{2}}}",
            Tomorrow, h, 20 + h))) & "]}"
    End Function

    <Fact>
    Public Sub DayAheadFromTheWebApiWritesTomorrowsFileItsTimeStampAndTheCopies()
        Using Source As New WebSource(200, DayAheadJson(24))
            ' Both a node and a key are set, so the fetch goes to the web API.
            Dim DayAhead As New EDCClass("DayAhead", Source.Url & "da_hrl_lmps", 5, True, False, "-da.csv", "DayAhead.txt", 0, Date.Now, "51291", "key1")
            RunToEnd(DayAhead)

            Dim Day As String = Tomorrow.ToString("yyyy-MM-dd")
            Dim FName As String = Tomorrow.ToString("yyyyMMdd") & "-da.csv"
            Assert.Equal("", DayAhead.ErrorMsg)
            Assert.Equal(FName, DayAhead.SuccessFName)
            ' The one request carries tomorrow's date and the node.
            Assert.Contains("datetime_beginning_ept=" & Day & "&pnode_id=51291", Source.Requests.Single())
            ' WebSource records the Ocp-Apim-Subscription-Key header, so this checks that the key
            ' is sent in it.
            Assert.Equal("key1", Source.Keys.Single())
            Dim Lines As String() = File.ReadAllLines(Path.Combine(StartupPath, FName))
            Assert.Equal(16, Lines.Length)
            Assert.Equal("Day Ahead Hourly LMP Values for " & Day, Lines(0))
            Assert.Equal("Start of Day", Lines(2))
            Assert.Equal("End of Day Ahead Energy Price Data", Lines(4))
            Assert.Equal("Start of Day Ahead LMP Data,,,,,,," & String.Join(",",
                Enumerable.Range(1, 24).SelectMany(Function(h) Enumerable.Repeat((h * 100).ToString, 3))), Lines(6))
            Assert.Equal(Day & ",51291,NODE A,,,,," & String.Join(",,,", Enumerable.Range(20, 24)), Lines(15))
            Assert.True(File.Exists(Path.Combine(StartupPath, "DayAhead.txt")))
            ' Checks 20 copy folders, GAOM_A to GAOM_T; each one holds the same price file and the
            ' text file.
            For Letter As Integer = Asc("A") To Asc("T")
                Dim Copies As String = Path.Combine(StartupPath, "GAOM_" & Chr(Letter))
                Assert.Equal(Lines, File.ReadAllLines(Path.Combine(Copies, FName)))
                Assert.True(File.Exists(Path.Combine(Copies, "DayAhead.txt")))
            Next
            ' After a success, the next try is exactly one minute past tomorrow's midnight.
            Assert.Equal(Tomorrow.AddMinutes(1), DayAhead.NextTry)
        End Using
    End Sub

    <Theory>
    <InlineData(401, 24, ", Verify Subscription Key")>
    <InlineData(200, 0, "Data not yet ready")>
    <InlineData(200, 5, "Website returned data corrupt, failed to process line 5")>
    Public Sub DayAheadFromTheWebApiReportsItsErrorsAndTriesAgainAfterUpdMin(ByVal Status As Integer, ByVal Count As Integer, ByVal Message As String)
        Using Source As New WebSource(Status, DayAheadJson(Count))
            ' The URL has no API path, yet the messages expected below come from the API fetch, so
            ' the node and key alone choose that path.
            Dim DayAhead As New EDCClass("DayAhead", Source.Url, 5, True, False, "-da.csv", "DayAhead.txt", 0, Date.Now, "51291", "key1")
            RunToEnd(DayAhead)

            Assert.EndsWith(Message, DayAhead.ErrorMsg)
            Assert.Equal("", DayAhead.SuccessFName)
            Assert.Empty(Directory.GetFiles(StartupPath, "*-da.csv"))
            ' After a failure, the next try comes UpdMin, here 5 minutes, from now.
            Assert.InRange(DayAhead.NextTry, Date.Now.AddMinutes(4.9), Date.Now.AddMinutes(5))
        End Using
    End Sub

    <Fact>
    Public Sub WebApiFileThatCannotBeWrittenIsAnErrorAndTriedAgainAfterUpdMin()
        ' A folder under the file's name stops the write.
        Dim FName As String = Tomorrow.ToString("yyyyMMdd") & "-da.csv"
        ' A folder with the file's name makes the file write fail.
        Directory.CreateDirectory(Path.Combine(StartupPath, FName))
        Try
            ' RealTime uses FName itself as its file name, so both jobs hit the same blocked path.
            For Each Job As String() In {New String() {"DayAhead", "-da.csv", DayAheadJson(24)},
                    New String() {"RealTime", FName, "{""items"":[{""datetime_beginning_utc"":""2026-12-14T15:00:00"",""pnode_id"":1,""pnode_name"":""A"",""total_lmp_rt"":3}]}"}}
                Using Source As New WebSource(200, Job(2))
                    Dim Schedule As New EDCClass(Job(0), Source.Url, 5, True, False, Job(1), "", 0, Date.Now, "51291", "key1")
                    RunToEnd(Schedule)
                    Assert.NotEqual("", Schedule.ErrorMsg)
                    Assert.Equal("", Schedule.SuccessFName)
                    Assert.InRange(Schedule.NextTry, Date.Now.AddMinutes(4.9), Date.Now.AddMinutes(5))
                End Using
            Next
        Finally
            ' The test class's cleanup removes only files and GAOM_ folders, so this folder is
            ' deleted here.
            Directory.Delete(Path.Combine(StartupPath, FName))
        End Try
    End Sub

    <Fact>
    Public Sub RealTimeFromTheWebApiWritesTheNewestHourInLocalTime()
        ' The items are listed newest first; only the 15:00 hour is written.
        Using Source As New WebSource(200, "{""items"":[" &
                "{""datetime_beginning_utc"":""2026-12-14T15:00:00"",""pnode_id"":51291,""pnode_name"":""NODE A"",""total_lmp_rt"":31.5}," &
                "{""datetime_beginning_utc"":""2026-12-14T14:00:00"",""pnode_id"":51291,""pnode_name"":""NODE A"",""total_lmp_rt"":29.25}]}")
            Dim RealTime As New EDCClass("RealTime", Source.Url, 5, False, False, "RealTimeLMP.csv", "RealTime.txt", 0, Date.Now, "51291", "key1")
            RunToEnd(RealTime)

            ' The hour is written in the machine's local time, so the expected text depends on the
            ' machine's time zone.
            Dim Local As Date = New Date(2026, 12, 14, 15, 0, 0, DateTimeKind.Utc).ToLocalTime()
            Assert.Equal(Local.ToString("yyyy-MM-dd") & "," & Local.ToString("HH:mm:ss") & ",51291,NODE A,31.5",
                File.ReadAllText(Path.Combine(StartupPath, "RealTimeLMP.csv")))
            Assert.Contains("pnode_id=51291", Source.Requests.Single())
            Assert.Equal("RealTimeLMP.csv", RealTime.SuccessFName)
        End Using
    End Sub

    <Fact>
    Public Sub PageDownloadIsSavedOnlyWhenLargerThanMinimumFileSize()
        Dim Page As String = "<html><body>Hourly forecast</body></html>"
        Using Source As New WebSource(200, Page)
            ' No subscription key: the page is downloaded, though a node is set.
            Dim TempHeat As New EDCClass("TempHeat", Source.Url, 5, False, False, "TempHeat.html", "TempHeat.txt", Page.Length - 1, Date.Now, "51291", "")
            RunToEnd(TempHeat)
            Assert.Equal(Page, File.ReadAllText(Path.Combine(StartupPath, "TempHeat.html")))
            ' The page goes to the GAOM_ copy folders as well, and so does the text file.
            Assert.Equal(Page, File.ReadAllText(Path.Combine(StartupPath, "GAOM_T", "TempHeat.html")))
            Assert.True(File.Exists(Path.Combine(StartupPath, "GAOM_A", "TempHeat.txt")))

            ' No node: the page again, now not above the minimum.
            TempHeat.PNode = ""
            TempHeat.SubKey = "key1"
            ' A MinSize equal to the page length is not exceeded, so this run fails.
            TempHeat.MinSize = Page.Length
            RunToEnd(TempHeat)
            Assert.Equal("Download size (" & Page.Length & ") below minimum size.", TempHeat.ErrorMsg)
            Assert.InRange(TempHeat.NextTry, Date.Now.AddMinutes(4.9), Date.Now.AddMinutes(5))
            ' Two requests show that the failing run still downloaded the page.
            Assert.Equal(2, Source.Requests.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PageDownloadWithGeneratedPrefixFetchesAndSavesTodaysFileThenTriesTomorrowsAMinuteOn()
        Using Source As New WebSource(200, "Day Ahead prices")
            ' With AddFname set and no node or key, the URL is the WebRef followed by today's
            ' yyyyMMdd and the file name, such as ".../lmpda/yyyyMMdd-da.csv".
            Dim DayAhead As New EDCClass("DayAhead", Source.Url & "lmpda/", 5, True, True, "-da.csv", "DayAhead.txt", 0, Date.Now, "", "")
            RunToEnd(DayAhead)

            Dim FName As String = Date.Today.ToString("yyyyMMdd") & "-da.csv"
            Assert.Equal(Source.Url & "lmpda/" & FName, Source.Requests.Single())
            Assert.Equal(Source.Url & "lmpda/" & FName, DayAhead.WebRefUsed)
            Assert.Equal(FName, DayAhead.SuccessFName)
            Assert.Equal("Day Ahead prices", File.ReadAllText(Path.Combine(StartupPath, FName)))
            ' After a success, the next try comes about one minute on.
            Assert.InRange(DayAhead.NextTry, Date.Now.AddSeconds(50), Date.Now.AddMinutes(1))
        End Using
    End Sub

    <Fact>
    Public Sub DayAheadSuccessClearsDayAheadFilesOlderThanTenDays()
        Directory.CreateDirectory(Path.Combine(StartupPath, "GAOM_A"))
        Dim Old As String() = {Path.Combine(StartupPath, "20200101-da.csv"), Path.Combine(StartupPath, "GAOM_A", "20200101-da.csv")}
        Dim Recent As String = Path.Combine(StartupPath, "20200102-da.csv")
        For Each Name As String In Old.Append(Recent)
            File.WriteAllText(Name, "prices")
            ' The old files are set 11 days back and the recent one 9 days back, on either side of
            ' the ten-day limit.
            File.SetLastWriteTime(Name, Date.Now.AddDays(If(Name = Recent, -9, -11)))
        Next
        Using Source As New WebSource(200, DayAheadJson(24))
            RunToEnd(New EDCClass("DayAhead", Source.Url, 5, True, False, "-da.csv", "", 0, Date.Now, "51291", "key1"))
        End Using

        ' Or needs both old files gone, the one in the startup folder and the one in GAOM_A.
        Assert.False(File.Exists(Old(0)) Or File.Exists(Old(1)))
        Assert.True(File.Exists(Recent))
    End Sub
End Class
