Imports EDC46

''' <summary>The main window and its dialogs, driven through their menus and buttons.</summary>
Public Class MainWindowTests
    Inherits StartupFolderTest

    ''' <summary>
    ''' Joins nine fields of a section with "|" so that one string equality checks a whole section;
    ''' an empty PNode or SubKey leaves nothing between its bars, so "...|1000000||" means both are
    ''' empty.
    ''' </summary>
    Private Shared Function Describe(ByVal S As EDCClass) As String
        Return String.Join("|", S.WebRef, S.UpdMin, S.OnceDaily, S.AddFname, S.FileName, S.TextFileName, S.MinSize, S.PNode, S.SubKey)
    End Function

    <Fact>
    Public Sub StartWithoutConfigTakesTheBuiltInDefaultsTenSecondsApart()
        ' No EDC4.config is written here, so the sections come from the built-in defaults.
        Dim Main As Form1 = MainWindow()

        Assert.Equal("http://www.pjm.com/pub/account/lmpda/|5|True|True|-da.csv|DayAhead.txt|1000000||", Describe(Main.EDCInfo(0)))
        Assert.Equal("http://www.pjm.com/pub/account/lmpgen/lmppost.html|5|False|False|ptpConsolidatedLMP.html|RealTime.txt|0||", Describe(Main.EDCInfo(1)))
        Assert.Equal("http://m.wund.com/cgi-bin/findweather/getForecast?brand=mobile&query=61109|5|False|False|TempHeat.html|TempHeat.txt|0||", Describe(Main.EDCInfo(2)))
        ' The spacing is checked by difference, so the test does not depend on when the window was
        ' made.
        Assert.Equal(TimeSpan.FromSeconds(10), Main.EDCInfo(1).NextTry - Main.EDCInfo(0).NextTry)
        Assert.Equal(TimeSpan.FromSeconds(10), Main.EDCInfo(2).NextTry - Main.EDCInfo(1).NextTry)
        Assert.Equal(StartupPath, Main.tbPath.Text)
    End Sub

    <Fact>
    Public Sub StartWithConfigReadsEachSection()
        ' Every section gets UpdMin 7, OnceDaily False, AddFname True, MinSize 12 and key key1;
        ' Node is pasted in raw, so a section can have a PricingNodeID element, an empty one, or
        ' none.
        Dim Section As Func(Of String, String, String, String) = Function(Name, WebRef, Node) String.Format(
            "<{0}><WebRef>{1}</WebRef><UpdMin>7</UpdMin><OnceDaily>False</OnceDaily><AddFname>True</AddFname><FileName>{0}.csv</FileName>" &
            "<TextFileName>{0}.txt</TextFileName><MinSize>12</MinSize>{2}<SubscriptionKey>key1</SubscriptionKey></{0}>", Name, WebRef, Node)
        File.WriteAllText(Path.Combine(StartupPath, "EDC4.config"), "<configuration>" &
            Section("DayAhead", "http%3A%2F%2Flocalhost%3A1%2Fda%3Fq%3D1", "<PricingNodeID>51291</PricingNodeID>") &
            Section("RealTime", "http://localhost:1/rt", "") &
            Section("TempHeat", "http://localhost:1/th", "<PricingNodeID></PricingNodeID>") & "</configuration>")

        Dim Main As Form1 = MainWindow()

        Assert.Equal("http://localhost:1/da?q=1|7|False|True|DayAhead.csv|DayAhead.txt|12|51291|key1", Describe(Main.EDCInfo(0)))
        ' RealTime has no PricingNodeID element, and its key1 is not taken either; TempHeat's
        ' empty PricingNodeID element still lets key1 through.
        Assert.Equal("http://localhost:1/rt|7|False|True|RealTime.csv|RealTime.txt|12||", Describe(Main.EDCInfo(1)))
        Assert.Equal("http://localhost:1/th|7|False|True|TempHeat.csv|TempHeat.txt|12||key1", Describe(Main.EDCInfo(2)))
    End Sub

    <Fact>
    Public Sub SaveSectionParametersWritesTheConfigThatTheNextStartReads()
        Dim Main As Form1 = MainWindow()
        Main.EDCInfo(0).PNode = "51291"
        Main.EDCInfo(0).SubKey = "key1"
        Main.EDCInfo(1).UpdMin = 9
        Main.EDCInfo(2).OnceDaily = True
        ' One field is changed in each section, and the three descriptions are kept from before
        ' the save.
        Dim Saved As String() = Main.EDCInfo.Take(3).Select(AddressOf Describe).ToArray()

        Main.SaveParemetersToolStripMenuItem.PerformClick()
        ' Clearing the default instance makes the next MainWindow() build a new Form1, which reads
        ' the saved config at its start.
        EDC46.My.MyProject.Forms.Form1 = Nothing

        Assert.Equal(Saved, MainWindow().EDCInfo.Take(3).Select(AddressOf Describe))
    End Sub

    <Fact>
    Public Sub UpdateSectionParametersReachesTheMainWindowOnUpdateOnly()
        Dim Main As Form1 = MainWindow()
        Main.Show()

        Main.UpdateParametersToolStripMenuItem.PerformClick()
        ' Single() also asserts that exactly one parameters dialog is open.
        Dim Dialog As EDC45Params = Application.OpenForms.OfType(Of EDC45Params).Single()
        Dialog.tbWebRef.Text = "http://localhost:1/da"
        Dialog.cbSection.SelectedIndex = 1
        Dialog.tbUpdMin.Text = "9"
        Dialog.tbSubKey.Text = "key1"
        Dialog.btnUpdate.PerformClick()

        Dim Updated As String() = Main.EDCInfo.Take(3).Select(AddressOf Describe).ToArray()
        Assert.Equal("http://localhost:1/da|5|True|True|-da.csv|DayAhead.txt|1000000||", Updated(0))
        Assert.Equal("http://www.pjm.com/pub/account/lmpgen/lmppost.html|9|False|False|ptpConsolidatedLMP.html|RealTime.txt|0||key1", Updated(1))

        Main.UpdateParametersToolStripMenuItem.PerformClick()
        Dialog = Application.OpenForms.OfType(Of EDC45Params).Single()
        ' Reopening the dialog shows the updated WebRef, so the dialog reads its values back from
        ' the main window.
        Assert.Equal("http://localhost:1/da", Dialog.tbWebRef.Text)
        Dialog.tbWebRef.Text = "http://localhost:1/other"
        Dialog.btnCancel.PerformClick()

        Assert.Equal(Updated, Main.EDCInfo.Take(3).Select(AddressOf Describe))

        ' A box left empty or not a number keeps the value it had.
        Main.UpdateParametersToolStripMenuItem.PerformClick()
        Dialog = Application.OpenForms.OfType(Of EDC45Params).Single()
        Dialog.tbMinSize.Text = "many"
        ' The bad MinSize is typed in section 0 and the empty UpdMin in section 1, so one Update
        ' checks both sections.
        Dialog.cbSection.SelectedIndex = 1
        Dialog.tbUpdMin.Text = ""
        Dialog.btnUpdate.PerformClick()

        Assert.Equal(Updated, Main.EDCInfo.Take(3).Select(AddressOf Describe))
    End Sub

    <Fact>
    Public Sub TimerTickShowsEachFinishedScheduleAndKeepsAnotherSchedulesError()
        ' This page is 26 characters long; DayAhead's MinSize is 26, and a download that is not
        ' larger than MinSize fails, while RealTime's MinSize 0 lets the same page pass.
        Dim Page As String = "<html>Real-Time LMP</html>"
        Using Source As New WebSource(200, Page)
            Dim Main As Form1 = MainWindow()
            Main.Show()
            Main.EDCInfo(0) = New EDCClass("DayAhead", Source.Url, 5, True, False, "da.html", "", Page.Length, Date.Now, "", "")
            Main.EDCInfo(1) = New EDCClass("RealTime", Source.Url, 5, False, False, "rt.html", "", 0, Date.Now, "", "")
            ' A held schedule never starts, so TempHeat fetches nothing in this test.
            Main.EDCInfo(2).Running = True

            ' Pumps messages for up to 15 seconds, so the window's timer can tick and run the due
            ' schedules.
            PumpUntil(Function() Main.tbFN2.Text <> "")
            Assert.Equal("rt.html", Main.tbFN2.Text)
            Assert.NotEqual("", Main.tbLSR2.Text)
            ' The failed DayAhead shows a last download time but no last success time.
            Assert.NotEqual("", Main.tbLDR1.Text)
            Assert.Equal("", Main.tbLSR1.Text)
            Assert.StartsWith("Day Ahead - ", Main.tbError.Text)
            ' RealTime's later success has not cleared the error that DayAhead wrote.
            Assert.EndsWith(" - Download size (" & Page.Length & ") below minimum size.", Main.tbError.Text)

            ' The schedule that wrote the error clears it with its next success.
            Main.EDCInfo(0) = New EDCClass("DayAhead", Source.Url, 5, True, False, "da.html", "", 0, Date.Now, "", "")
            ' MinSize 0 now lets the DayAhead page pass.
            PumpUntil(Function() Main.tbFN1.Text <> "")
            Assert.Equal("", Main.tbError.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheStartOpensTheMainWindowWithAboutAndExitApplication()
        Dim Version As String = Nothing
        Dim Opened As Form1 = Nothing
        Dim Main As Form1 = Nothing
        ' Closes any About dialog that is open, keeping its label text.
        Dim CloseAbout As New Timer With {.Interval = 100}
        AddHandler CloseAbout.Tick,
            Sub()
                For Each About As dialogVersion In Application.OpenForms.OfType(Of dialogVersion).ToList()
                    Version = About.lblVersion.Text
                    About.btnOK.PerformClick()
                Next
            End Sub
        Dim Steps As New Timer With {.Interval = 100}
        AddHandler Steps.Tick,
            Sub()
                ' Stopped at once, so the steps run only once, inside the message loop that
                ' Application.Run starts.
                Steps.Stop()
                Opened = Application.OpenForms.OfType(Of Form1).Single()
                Main = MainWindow()
                ' All three schedules are held, so starting the program fetches nothing.
                Array.ForEach(Main.EDCInfo.Take(3).ToArray(), Sub(S) S.Running = True)
                ' Started before the About click, so its ticks can close the dialog while that
                ' click is still running.
                CloseAbout.Start()
                Main.AboutToolStripMenuItem.PerformClick()
                CloseAbout.Stop()
                Main.ExitApplicationToolStripMenuItem.PerformClick()
            End Sub
        Steps.Start()

        EDC46.My.MyProject.Application.Run(New String() {})

        ' The window that the start opened is Form1's default instance.
        Assert.Same(Opened, Main)
        Assert.True(Main.IsDisposed)
        ' The label holds the assembly version cut to two parts by dialogVersion.
        Assert.Equal("Version 4.6", Version)
        Assert.Empty(Application.OpenForms.OfType(Of dialogVersion))
    End Sub

    <Fact>
    Public Sub CloseClosesTheMainWindow()
        Dim Main As Form1 = MainWindow()
        Main.Show()
        ' Button1 closes the window, and a shown form that is closed is disposed.
        Main.Button1.PerformClick()
        Assert.True(Main.IsDisposed)
    End Sub
End Class
