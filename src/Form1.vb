''' <summary>
''' Runs three download jobs, each held as an EDCClass in the first three slots of EDCInfo, and
''' shows each job's status in its own row of text boxes. On construction the jobs are built from an
''' XML config file beside the executable, or from built-in defaults, with start times ten seconds
''' apart. A one-second timer then starts at most one due, idle job per tick. It also copies the
''' results of any finished job whose Change flag is set back to the form, then clears that flag. A
''' shared error box shows the latest job error and is cleared only by the job that set it, while
''' the Save menu writes the settings back in the layout the loader reads.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Label of the job whose error text currently fills tbError; empty when the box shows no
    ''' error, so UpdErrorBox knows which job may clear it.
    ''' </summary>
    Dim LastErrorLabel As String = ""
    Public EDCInfo(3) As EDCClass
    ''' <summary>
    ''' Time the form was created; any LastSuccess earlier than this is shown as blank rather than
    ''' as a date.
    ''' </summary>
    Dim OrigDt As Date = Date.Now
    Dim configFName As String = Application.StartupPath & "\EDC4.config"
    WithEvents xTimer As New System.Windows.Forms.Timer

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Must run before the timer starts, because every tick reads EDCInfo(0) to EDCInfo(2) and
        ' would fail on an empty slot.
        SetEDCInfo()


        ' Add any initialization after the InitializeComponent() call.
        xTimer.Interval = 1000
        xTimer.Start()
        tbPath.Text = Application.StartupPath

    End Sub

    Private Sub xTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xTimer.Tick
        Dim StartNow As Boolean = False
        ' Only slots 0 to 2 are used; the fourth array slot is never filled or read.
        For i = 0 To 2 'This is the soonest a call can start, if we conclude that there is nothing to do, we can skip the rest
            ' StartNow limits each tick to one Execute call, so if slots 0 and 1 are both due,
            ' slot 0 starts on this tick and slot 1 is tested again a second later.
            If Date.Now > EDCInfo(i).NextTry AndAlso (Not StartNow And Not EDCInfo(i).Running) Then 'test to see if is time to attempt a call, and make sure that one is not already running. Also make sure that this is the first location that calls to start while this pass through the array
                EDCInfo(i).Execute()
                StartNow = True
            End If
            ' Requiring Not Running means the row is refreshed only once a job has finished, not
            ' while it is in progress.
            If EDCInfo(i).Change And Not EDCInfo(i).Running Then 'Check and see if the class has just finished processing, if so, then update the form and reset the flag
                Select Case i
                    Case 0
                        If EDCInfo(i).NotTried Then 'Has never tried, so just blank these out
                            tbLDR1.Text = ""
                            tbLSR1.Text = ""
                        Else
                            tbLDR1.Text = EDCInfo(i).LastAttempt.ToString
                            ' For example, if the form opened at 09:00 and the job's last success
                            ' was recorded at 08:55, the success box stays blank.
                            If EDCInfo(i).LastSuccess < OrigDt Then
                                tbLSR1.Text = ""
                            Else
                                tbLSR1.Text = EDCInfo(i).LastSuccess.ToString
                            End If
                        End If
                        tbNRA1.Text = EDCInfo(i).NextTry.ToString
                        tbWR1.Text = EDCInfo(i).WebRefUsed
                        tbAU1.Text = EDCInfo(i).UpdMin.ToString
                        tbFN1.Text = EDCInfo(i).SuccessFName
                        UpdErrorBox("Day Ahead", EDCInfo(i).ErrorMsg)
                    Case 1
                        If EDCInfo(i).NotTried Then 'Has never tried, so just blank these out
                            tbLDR2.Text = ""
                            tbLSR2.Text = ""
                        Else
                            tbLDR2.Text = EDCInfo(i).LastAttempt.ToString
                            If EDCInfo(i).LastSuccess < OrigDt Then
                                tbLSR2.Text = ""
                            Else
                                tbLSR2.Text = EDCInfo(i).LastSuccess.ToString
                            End If
                        End If
                        tbNRA2.Text = EDCInfo(i).NextTry.ToString
                        tbWR2.Text = EDCInfo(i).WebRefUsed
                        tbAU2.Text = EDCInfo(i).UpdMin.ToString
                        tbFN2.Text = EDCInfo(i).SuccessFName
                        UpdErrorBox("Real Time", EDCInfo(i).ErrorMsg)
                    Case 2
                        If EDCInfo(i).NotTried Then 'Has never tried, so just blank these out
                            tbLDR3.Text = ""
                            tbLSR3.Text = ""
                        Else
                            tbLDR3.Text = EDCInfo(i).LastAttempt.ToString
                            If EDCInfo(i).LastSuccess < OrigDt Then
                                tbLSR3.Text = ""
                            Else
                                tbLSR3.Text = EDCInfo(i).LastSuccess.ToString
                            End If
                        End If
                        tbNRA3.Text = EDCInfo(i).NextTry.ToString
                        tbWR3.Text = EDCInfo(i).WebRefUsed
                        tbAU3.Text = EDCInfo(i).UpdMin.ToString
                        tbFN3.Text = EDCInfo(i).SuccessFName
                        UpdErrorBox("Temp/Heat", EDCInfo(i).ErrorMsg)
                End Select
                ' Clearing the flag stops the same row from being rewritten on every later tick
                ' until the job reports another change.
                EDCInfo(i).Change = False
            End If
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close() 'All we have to do if the OK button is clicked is close the app
    End Sub
    Private Sub UpdErrorBox(ByVal Label As String, ByVal ErrorMsg As String)
        ' A non-empty message replaces the box and records its label. An empty one clears the box
        ' only if the same job set it, so a clean Real Time run leaves a Day Ahead error in place.
        If ErrorMsg > "" Then
            tbError.Text = Label & " - " & Date.Now.ToString & " - " & ErrorMsg
            LastErrorLabel = Label
        Else
            If LastErrorLabel = Label Then
                tbError.Text = ""
                LastErrorLabel = ""
            End If
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' ShowDialog is modal, so the main form waits until the version dialog is closed.
        Dim dForm As New dialogVersion
        dForm.ShowDialog()
    End Sub

    Private Sub ExitApplicationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitApplicationToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub WriteEDCConfig()
        Try
            ' The writer creates or overwrites configFName in UTF-8; any failure here or below is
            ' reported in a message box and nothing is rethrown.
            Dim DOTWriter As New System.Xml.XmlTextWriter(configFName, System.Text.Encoding.UTF8)
            DOTWriter.WriteStartDocument(True)
            DOTWriter.Formatting = System.Xml.Formatting.Indented
            DOTWriter.Indentation = 2
            DOTWriter.WriteStartElement("configuration")
            Dim Node As String
            ' UBound(EDCInfo) is 3, so this loop covers jobs 0 to 2, matching the loader.
            For i = 0 To UBound(EDCInfo) - 1
                With EDCInfo(i)
                    Node = ""
                    Select Case i
                        Case 0 : Node = "DayAhead"
                        Case 1 : Node = "RealTime"
                        Case 2 : Node = "TempHeat"
                    End Select
                    ' Element names and their nesting must match what SetEDCInfo looks up through
                    ' GetElementsByTagName and Item, or the saved values will not be read back.
                    DOTWriter.WriteStartElement(Node)
                    DOTWriter.WriteStartElement("WebRef")
                    DOTWriter.WriteString(.WebRef)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("UpdMin")
                    DOTWriter.WriteString(.UpdMin.ToString)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("OnceDaily")
                    ' Booleans are written with ToString and read back with CBool, so the round
                    ' trip relies on that text parsing back to the same value.
                    DOTWriter.WriteString(.OnceDaily.ToString)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("AddFname")
                    DOTWriter.WriteString(.AddFname.ToString)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("FileName")
                    DOTWriter.WriteString(.FileName)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("TextFileName")
                    DOTWriter.WriteString(.TextFileName)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("MinSize")
                    DOTWriter.WriteString(.MinSize.ToString)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("PricingNodeID")
                    DOTWriter.WriteString(.PNode)
                    DOTWriter.WriteEndElement()
                    DOTWriter.WriteStartElement("SubscriptionKey")
                    DOTWriter.WriteString(.SubKey)
                    DOTWriter.WriteEndElement()
                    ' Closes this job's element before the next job's element is opened.
                    DOTWriter.WriteEndElement()
                End With
            Next
            DOTWriter.WriteEndElement()
            DOTWriter.WriteEndDocument()
            DOTWriter.Close()
        Catch ex As Exception
            MessageBox.Show("Unable to write configuration due to the following error:  " & ex.Message, "Error")
        End Try
    End Sub

    Private Sub SaveParemetersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveParemetersToolStripMenuItem.Click
        WriteEDCConfig()
    End Sub

    Private Sub SetEDCInfo()
        Dim AttemptDt As Date = Date.Now.AddSeconds(5) 'We'll set the next attempt for all of these to close to now as possible, but slightly offset by 10 seconds each
        Dim ConfigXML As New Xml.XmlDataDocument 'parse the xml data into a datadocument
        ' With no resolver, Load does not fetch external resources such as DTDs referenced by the
        ' file.
        ConfigXML.XmlResolver = Nothing
        ' A missing or unreadable file leaves the document empty, so every tag lookup below finds
        ' nothing and each job takes its defaults.
        Try
            Using fs As New System.IO.FileStream(configFName, IO.FileMode.Open, IO.FileAccess.Read)
                ConfigXML.Load(fs)
            End Using
        Catch ex As Exception
            'Just let it fill in with the defaults
        End Try
        Dim nodeList As System.Xml.XmlNodeList
        Dim Node As String = ""
        For i = 0 To 2
            Select Case i
                Case 0 : Node = "DayAhead"
                Case 1 : Node = "RealTime"
                Case 2 : Node = "TempHeat"
            End Select
            ' Only the first element with this tag name is used; any duplicates are ignored.
            nodeList = ConfigXML.GetElementsByTagName(Node)
            If nodeList.Count <> 0 Then 'Able to get from config file
                ' WebRef is URL-decoded on load, while WriteEDCConfig writes it back without
                ' encoding.
                Dim AWebRef As String = Web.HttpUtility.UrlDecode(nodeList(0).Item("WebRef").InnerText)
                ' These conversions parse the text written by ToString, for example "5" to 5 and
                ' "True" to True.
                Dim AUpdMin As Integer = CInt(nodeList(0).Item("UpdMin").InnerText)
                Dim AOnceDaily As Boolean = CBool(nodeList(0).Item("OnceDaily").InnerText)
                Dim AAddFname As Boolean = CBool(nodeList(0).Item("AddFname").InnerText)
                Dim AFileName As String = nodeList(0).Item("FileName").InnerText
                Dim ATextFileName As String = nodeList(0).Item("TextFileName").InnerText
                Dim AMinSize As Integer = CInt(nodeList(0).Item("MinSize").InnerText)
                Dim APricingNodeId As String = ""
                Dim ASubKey As String = ""
                ' These two elements are optional, so files that lack them still load. If
                ' PricingNodeID is present but SubscriptionKey is missing, the node ID is kept and
                ' the key stays empty.
                Try
                    APricingNodeId = nodeList(0).Item("PricingNodeID").InnerText
                    ASubKey = nodeList(0).Item("SubscriptionKey").InnerText
                Catch ex As Exception
                    'do not have those values yet, just use the empty strings that we initialized them to
                End Try
                EDCInfo(i) = New EDCClass(Node, AWebRef, AUpdMin, AOnceDaily, AAddFname, AFileName, ATextFileName, AMinSize, AttemptDt, APricingNodeId, ASubKey)
            Else 'Use the defaults
                ' Defaults apply per job, so a file holding only some job elements still yields
                ' three jobs. Each default has an UpdMin of 5, and only Day Ahead sets OnceDaily,
                ' AddFname and a MinSize of 1000000.
                Select Case i
                    Case 0
                        EDCInfo(i) = New EDCClass(Node, "http://www.pjm.com/pub/account/lmpda/", 5, True, True, "-da.csv", "DayAhead.txt", 1000000, AttemptDt, "", "")
                    Case 1
                        EDCInfo(i) = New EDCClass(Node, "http://www.pjm.com/pub/account/lmpgen/lmppost.html", 5, False, False, "ptpConsolidatedLMP.html", "RealTime.txt", 0, AttemptDt, "", "")
                    Case 2
                        EDCInfo(i) = New EDCClass(Node, "http://m.wund.com/cgi-bin/findweather/getForecast?brand=mobile&query=61109", 5, False, False, "TempHeat.html", "TempHeat.txt", 0, AttemptDt, "", "")
                End Select
            End If
            AttemptDt = AttemptDt.AddSeconds(10)
        Next
    End Sub

    Private Sub UpdateParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateParametersToolStripMenuItem.Click
        ' Show is non-modal, so the parameters form opens alongside this one and the timer keeps
        ' running.
        Dim paramsForm As New EDC45Params
        paramsForm.Show()

    End Sub
End Class
