' Downloads data for one configured section on a worker thread and saves it as files in the
' startup folder and in twenty lettered copy folders. Execute starts GetWebInfo and keeps the
' message loop running until it finishes. GetWebInfo either fetches a plain page or, when both
' PNode and SubKey are set, queries a JSON web API for the DayAhead or RealTime section and
' reshapes the result. Each successful save also writes a change-time text file, and DayAhead runs
' prune old -da.csv files. Afterwards it records the error text, the last success and the next
' scheduled try for callers to read; BuildFname and _PrefixDate supply the dated file names.
Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Web
Imports System.Web.Script.Serialization

''' <summary>
''' One instance holds the settings and run state of one section; GetWebInfo writes the fields on
''' the worker thread and callers read them through the properties.
''' </summary>
Public Class EDCClass
    Private _Section As String
    ''' <summary>
    ''' True from construction until the first GetWebInfo run completes, whatever its outcome.
    ''' </summary>
    Private _NotTried As Boolean
    Private _LastAttempt As DateTime
    Private _LastSuccess As DateTime
    ''' <summary>
    ''' Starts as the caller-supplied time; after each run it is recomputed from UpdMin, OnceDaily
    ''' and AddFname.
    ''' </summary>
    Private _NextTry As DateTime
    Private _WebRef As String
    ''' <summary>
    ''' URL actually passed to the page download, which differs from _WebRef when a dated file name
    ''' is appended.
    ''' </summary>
    Private _WebRefUsed As String
    ''' <summary>
    ''' Minutes until the next try after a failure, or after a success when neither the daily rule
    ''' nor the prefix advance applies.
    ''' </summary>
    Private _UpdMin As Integer
    Private _OnceDaily As Boolean
    Private _AddFname As Boolean
    ''' <summary>
    ''' Prevents overlapping runs: Execute sets it before starting the thread and GetWebInfo clears
    ''' it at its end.
    ''' </summary>
    Private _Running As Boolean
    ''' <summary>
    ''' A page download must be longer than this many characters to be saved; the JSON sections do
    ''' not check it.
    ''' </summary>
    Private _MinSize As Integer
    Private _FileName As String
    ''' <summary>
    ''' Name of the file that receives the time of each successful save; an empty name turns it off.
    ''' </summary>
    Private _TextFileName As String
    ''' <summary>
    ''' Set True at construction and after every run, success or not; only the property setter can
    ''' clear it.
    ''' </summary>
    Private _Change As Boolean
    Private _ErrorMsg As String
    ''' <summary>
    ''' Date written into generated file names; starts as today and is moved forward by GetWebInfo
    ''' and BuildFname.
    ''' </summary>
    Private _PrefixDate As DateTime
    ''' <summary>
    ''' Name of the file written by the last successful run.
    ''' </summary>
    Private _SuccessFname As String
    ''' <summary>
    ''' Together with _SubKey, selects the JSON path; if either is empty, the plain page download is
    ''' used instead.
    ''' </summary>
    Private _PNode As String
    ''' <summary>
    ''' Sent as the subscription key request header on API calls.
    ''' </summary>
    Private _SubKey As String

    'constructor 
    Public Sub New(ByVal Section As String, ByVal WebRef As String, ByVal UpdMin As Integer, ByVal OnceDaily As Boolean,
        ByVal AddFname As Boolean, ByVal FileName As String, ByVal TextFileName As String, ByVal MinSize As Integer,
        ByVal NextTryDT As DateTime, ByVal PNode As String, ByVal SubKey As String)
        _Section = Section
        _NotTried = True
        _NextTry = NextTryDT
        _WebRef = WebRef
        ' Until the first run, the URL reported as used is the configured one.
        _WebRefUsed = WebRef
        _UpdMin = UpdMin
        _OnceDaily = OnceDaily
        _AddFname = AddFname
        _FileName = FileName
        _MinSize = MinSize
        _Running = False
        _Change = True
        _TextFileName = TextFileName
        _ErrorMsg = ""
        ' Date part only, so the comparisons in BuildFname and GetWebInfo work in whole days.
        _PrefixDate = Date.Now.Date
        _SuccessFname = ""
        _PNode = PNode
        _SubKey = SubKey
    End Sub

    Public Property WebRef As String
        Get
            Return _WebRef
        End Get
        Set(value As String)
            _WebRef = value
        End Set
    End Property

    Public ReadOnly Property WebRefUsed As String
        Get
            Return _WebRefUsed
        End Get
    End Property

    Public ReadOnly Property SuccessFName As String
        Get
            Return _SuccessFname
        End Get
    End Property


    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            _FileName = value
        End Set
    End Property


    Public ReadOnly Property NotTried As Boolean
        Get
            Return _NotTried
        End Get
    End Property

    Public ReadOnly Property LastAttempt As DateTime
        Get
            Return _LastAttempt
        End Get
    End Property

    Public ReadOnly Property LastSuccess As DateTime
        Get
            Return _LastSuccess
        End Get
    End Property

    Public ReadOnly Property NextTry As DateTime
        Get
            Return _NextTry
        End Get
    End Property

    Public Property TextFileName As String
        Get
            Return _TextFileName
        End Get
        Set(value As String)
            _TextFileName = value
        End Set
    End Property

    Public Property OnceDaily As Boolean
        Get
            Return _OnceDaily
        End Get
        Set(value As Boolean)
            _OnceDaily = value
        End Set
    End Property
    Public Property UpdMin As Integer
        Get
            Return _UpdMin
        End Get
        Set(value As Integer)
            _UpdMin = value
        End Set
    End Property

    Public Property AddFname As Boolean
        Get
            Return _AddFname
        End Get
        Set(value As Boolean)
            _AddFname = value
        End Set
    End Property

    ''' <summary>
    ''' Writable from outside; Execute does nothing while this is True.
    ''' </summary>
    Public Property Running As Boolean
        Get
            Return _Running
        End Get
        Set(value As Boolean)
            _Running = value
        End Set
    End Property

    Public Property MinSize As Integer
        Get
            Return _MinSize
        End Get
        Set(value As Integer)
            _MinSize = value
        End Set
    End Property


    Public Property Change As Boolean
        Get
            Return _Change
        End Get
        Set(value As Boolean)
            _Change = value
        End Set
    End Property

    Public Property PNode As String
        Get
            Return _PNode
        End Get
        Set(value As String)
            _PNode = value
        End Set
    End Property

    Public Property SubKey As String
        Get
            Return _SubKey
        End Get
        Set(value As String)
            _SubKey = value
        End Set
    End Property

    Public ReadOnly Property ErrorMsg As String
        Get
            Return _ErrorMsg
        End Get
    End Property

    ''' <summary>
    ''' Runs GetWebInfo on a new thread and blocks the caller until it finishes, calling
    ''' Application.DoEvents so the window keeps handling messages; a call during a run returns at
    ''' once.
    ''' </summary>
    Public Sub Execute()
        Dim T As Thread

        If Not _Running Then
            _Running = True
            T = New Thread(AddressOf GetWebInfo)
            T.Start()
            ' Waits until the thread has begun, because the loop below would end at once if it saw
            ' Unstarted.
            While T.ThreadState = ThreadState.Unstarted
                Application.DoEvents()
            End While
            ' Keeps pumping messages while the worker reports Running and returns once it reports
            ' any other state.
            While T.ThreadState = ThreadState.Running
                Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Makes one attempt: it picks the URL and file name, downloads, checks and writes the data,
    ''' then updates the schedule and status fields. Errors are caught and stored in _ErrorMsg, not
    ''' thrown.
    ''' </summary>
    Private Sub GetWebInfo()
        Dim Wr As String
        Dim FName As String
        Dim Tmp As String
        Dim FPath As String
        Dim WResult As Boolean
        Dim DText As String
        _LastAttempt = DateTime.Now
        ' Cleared for each attempt, so ErrorMsg shows only this run's most recent problem.
        _ErrorMsg = ""

        Wr = _WebRef
        FName = _FileName
        ' A page download with a generated prefix fetches and saves the dated file under WebRef.
        If _AddFname And (_SubKey = "" Or _PNode = "") Then
            FName = BuildFname()
            ' The URL is WebRef with the generated name appended, e.g. the eight-digit date
            ' followed by -da.csv when FileName is empty.
            Wr = _WebRef & FName
        End If
        _WebRefUsed = Wr
        ' All files go to the application's startup folder, with copies in its lettered
        ' subfolders.
        FPath = Application.StartupPath
        WResult = False
        Dim WebText As String
        Dim JsonData As Object
        Dim i As Int16
        Dim OURLTxt As String
        Dim CSVText As String
        Dim hURL As String
        Dim wc As WebClient
        Dim ret As String
        Dim query As Specialized.NameValueCollection

        ' If either value is empty, the plain page path runs; if both are set, the JSON API path
        ' runs, chosen by _Section.
        If _SubKey = "" Or _PNode = "" Then
            ' get a web page
            WebText = ""
            Try
                ' If the download fails, WebText stays empty, so the size check below rejects it.
                WebText = New WebClient().DownloadString(Wr)
            Catch ex As Exception
                _ErrorMsg = ex.ToString
            End Try

            ' Strictly greater: with MinSize 100, a page of exactly 100 characters is rejected.
            If WebText.Length > _MinSize Then
                Try
                    ' The main file is written before the copies, and BuildDupInDirs ignores its
                    ' own write errors, so WResult stays True whatever happens to the copies.
                    System.IO.File.WriteAllText(FPath + "\" + FName, WebText)
                    WResult = True
                    '*********************************
                    ' do copies in other locations
                    BuildDupInDirs(_Section, FPath, WebText, FName)

                    ' save a file with the change time for monitoring/alarms
                    If _TextFileName > "" Then
                        Try
                            ' A failure here records an error but leaves WResult True, because the
                            ' data file is already written.
                            Tmp = DateTime.Now.ToString
                            System.IO.File.WriteAllText(FPath + "\" + _TextFileName, Tmp)
                            ' An empty section is passed so that copying the timestamp file never
                            ' starts pruning.
                            BuildDupInDirs("", FPath, Tmp, TextFileName)
                        Catch exT As Exception
                            _ErrorMsg = exT.ToString
                        End Try
                    End If

                    ' clear any old files
                    If _Section = "DayAhead" Then
                        ' Prunes only the startup folder; BuildDupInDirs prunes the copy folders.
                        ClearOldFiles(FPath)
                    End If
                Catch exW As Exception
                    _ErrorMsg = exW.ToString
                End Try
            Else
                _ErrorMsg = "Download size (" & WebText.Length.ToString & ") below minimum size."
            End If
        Else
            '*************************************************
            'Code for Services using JSON data from Web API
            '*************************************************
            Select Case _Section
                Case "DayAhead"
                    '** Get LMP Hourly Price for next 24 hours.

                    ' Set the file date and Webref
                    _PrefixDate = DateTime.Now.AddDays(1).Date  'set file prefix date to tomorrow
                    ' _PrefixDate was just set to tomorrow, so the name carries tomorrow's date,
                    ' and the success handling at the end finds no reason to advance it.
                    FName = BuildFname()
                    ' tomorrow as yyyy-MM-dd; it filters the API rows and labels the output grid.
                    hURL = String.Format("{0:yyyy-MM-dd}", DateTime.Now.AddDays(1).Date)
                    ' ParseQueryString splits the pairs and ToString rebuilds them URL-encoded, so
                    ' the date and pnode values are escaped before being appended to WebRef.
                    query = HttpUtility.ParseQueryString("download=False" & _
                        "&rowCount=500&startRow=1&fields=datetime_beginning_ept,pnode_id,pnode_name," & _
                        "total_lmp_da&datetime_beginning_ept=" & hURL & "&pnode_id=" & _PNode)
                    OURLTxt = _WebRef & "?" & query.ToString

                    wc = New WebClient
                    ' The subscription key is sent in a request header, not in the query string.
                    wc.Headers.Add("Ocp-Apim-Subscription-Key", SubKey)
                    ' Sets TLS 1.2 for the whole process through ServicePointManager, so it
                    ' affects every later request.
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                    ' WResult starts True so that only a failure turns it off.
                    WResult = True
                    ret = ""
                    Try
                        ret = wc.DownloadString(OURLTxt)
                    Catch ex As Exception
                        _ErrorMsg = ex.Message
                        ' A 401 status in the message points to the key, so a hint is added.
                        If InStr(ex.Message, "(401)") > 0 Then
                            _ErrorMsg &= ", Verify Subscription Key"
                        End If
                        WResult = False
                    End Try
                    wc.Dispose()

                    If WResult Then
                        'build a text string in CSV format with time, pnode_name, total_lmp_da
                        CSVText = ""
                        Dim DTObj As Object
                        Dim IdObj As Object
                        Dim NameObj As Object
                        Dim LmpObj As Object
                        Try
                            'deserialize using JavaScriptSerializer
                            JsonData = New JavaScriptSerializer().Deserialize(Of Object)(ret)
                            i = 0
                            ' Reads exactly 24 rows, indexes 0 to 23, one per hour; if fewer rows
                            ' are present, an exception goes to the catch below.
                            Do While i <= 23
                                DTObj = JsonData("items")(i)("datetime_beginning_ept")
                                IdObj = JsonData("items")(i)("pnode_id")
                                NameObj = JsonData("items")(i)("pnode_name")
                                LmpObj = JsonData("items")(i)("total_lmp_da")
                                ' Each line is time,name,price, so the later Split gives the name
                                ' at index 1 and the price at index 2.
                                CSVText = CSVText & DTObj.ToString & "," & NameObj.ToString & "," & LmpObj.ToString & vbCrLf
                                i = i + 1
                            Loop
                        Catch ex As Exception
                            ' i shows how far parsing got: a failure on the first row is taken as
                            ' data not yet published, and a later failure as a partial or
                            ' malformed response.
                            If i = 0 Then
                                _ErrorMsg = "Data not yet ready"
                                WResult = False
                            Else
                                _ErrorMsg = "Website returned data corrupt, failed to process line " & i.ToString
                                WResult = False
                            End If
                        End Try

                        If WResult Then   'once we have a list of data from web site, read it and reformat to fit final csv file format
                            Dim FileText As String
                            ' A grid used from index 1, 16 rows by 80 columns, that becomes the
                            ' output file; unassigned cells stay Nothing and are skipped when the
                            ' file is written.
                            Dim Cells(16, 80) As String
                            Cells(1, 1) = "Day Ahead Hourly LMP Values for " & hURL
                            Cells(3, 1) = "Start of Day"
                            Cells(5, 1) = "End of Day Ahead Energy Price Data"
                            Cells(7, 1) = "Start of Day Ahead LMP Data"
                            Cells(16, 1) = hURL
                            Dim reader As New StringReader(CSVText)
                            Dim HourCol As Integer
                            Dim Commas As String
                            Dim DArray As String()
                            Dim j As Int16
                            ' i now counts the hours 1 to 24.
                            i = 1
                            Do
                                ' fill in the header row with range dates for each line, products for each line, and Column numbers
                                j = 1
                                Do
                                    ' Hour i fills columns 3i+5 to 3i+7 of row 7 with the label
                                    ' i*100: hour 1 gives columns 8, 9 and 10 labelled 100, and
                                    ' hour 24 gives columns 77, 78 and 79 labelled 2400.
                                    HourCol = (i * 3) + j + 4
                                    Cells(7, HourCol) = (i * 100).ToString
                                    j = j + 1
                                Loop Until j > 3

                                'parse the array of values into the data array
                                DArray = reader.ReadLine.Split(New Char() {","c})
                                ' The date, the pnode and its name are written once, from the
                                ' first hour, at the start of row 16.
                                If i = 1 Then
                                    Cells(16, 1) = hURL
                                    Cells(16, 2) = PNode
                                    Cells(16, 3) = DArray(1)
                                End If
                                ' The price goes in the first column of the hour's block: hour 1
                                ' in column 8, hour 24 in column 77.
                                HourCol = (i * 3) + 5
                                Cells(16, HourCol) = DArray(2)

                                i = i + 1
                            Loop Until i > 24

                            'build a CSV file to write to file DA9 format
                            FileText = ""
                            Commas = ""
                            i = 1
                            ' Commas gains one comma for each column passed since the last written
                            ' cell, so each value keeps its column position, and empty trailing
                            ' cells add nothing. After cells in columns 1 to 3, the value in
                            ' column 8 is preceded by five commas, which makes it the eighth
                            ' field.
                            Do
                                Commas = ""
                                j = 1
                                Do
                                    If Cells(i, j) IsNot Nothing Then
                                        FileText += Commas & Cells(i, j)
                                        Commas = ""
                                    End If
                                    Commas += ","
                                    j = j + 1
                                Loop Until j > 80

                                ' Rows with no cells, such as 2, 4, 6 and 8 to 15, become empty
                                ' lines.
                                FileText += vbCrLf
                                i = i + 1
                            Loop Until i > 16
                            ' write the data to a file
                            Try
                                ' The file name carries tomorrow's date from the BuildFname call
                                ' above.
                                System.IO.File.WriteAllText(FPath + "\" + FName, FileText)
                                WResult = True
                                '*********************************
                                ' do copies in other locations
                                BuildDupInDirs(_Section, FPath, FileText, FName)

                                ' save a file with the change time for monitoring/alarms
                                If _TextFileName > "" Then
                                    Try
                                        Tmp = DateTime.Now.ToString
                                        System.IO.File.WriteAllText(FPath + "\" + _TextFileName, Tmp)
                                        BuildDupInDirs("", FPath, Tmp, TextFileName)
                                    Catch exDA9T As Exception
                                        _ErrorMsg = exDA9T.ToString
                                    End Try
                                End If

                                ' clear any old files
                                If _Section = "DayAhead" Then
                                    ClearOldFiles(FPath)
                                End If
                            Catch exDA As Exception
                                _ErrorMsg = exDA.ToString
                                WResult = False
                            End Try

                        End If '' If WResult Then   'once we have a list of data from web site, read it and reformat to fit final csv file format
                    End If 'DownloadString from API

                Case "RealTime"
                    '**Get LMP Real Time price for latest hour
                    DText = DateTime.Now.ToUniversalTime.ToString("o")
                    ' Sorting by start time in descending order puts the newest row first, and
                    ' that is the only row read below. The %2C escapes are decoded to commas by
                    ' ParseQueryString and encoded again by ToString.
                    hURL = "RowCount=500&Sort=datetime_beginning_ept&Order=Desc&StartRow=1&IsActiveMetadata=True&Fields=datetime_beginning_utc%2Cpnode_id%2Cpnode_name%2Ctotal_lmp_rt&"
                    hURL = hURL & "&datetime_beginning_utc=" & DText & "&pnode_id=" & _PNode
                    query = HttpUtility.ParseQueryString(hURL)
                    OURLTxt = _WebRef & "?" & query.ToString


                    wc = New WebClient
                    wc.Headers.Add("Ocp-Apim-Subscription-Key", SubKey)
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                    WResult = True
                    ret = ""
                    Try
                        ret = wc.DownloadString(OURLTxt)
                    Catch ex As Exception
                        _ErrorMsg = ex.Message
                        If InStr(ex.Message, "(401)") > 0 Then
                            _ErrorMsg &= ", Verify Subscription Key"
                        End If
                        WResult = False
                    End Try
                    wc.Dispose()

                    If WResult Then
                        'build a text string in CSV format with date, time, pnode_id, pnode_name, total_lmp_rt
                        Dim TimeD As String
                        Dim IdD As String
                        Dim NameD As String
                        Dim LmpD As String
                        Dim LineD As String
                        Dim DTemp As DateTime
                        Try
                            JsonData = New JavaScriptSerializer().Deserialize(Of Object)(ret)
                            i = 0
                            ' Only item 0 is read; an empty items list or a missing field raises
                            ' an exception that the catch reports.
                            TimeD = JsonData("items")(i)("datetime_beginning_utc")
                            IdD = JsonData("items")(i)("pnode_id")
                            NameD = JsonData("items")(i)("pnode_name")
                            LmpD = JsonData("items")(i)("total_lmp_rt")
                        Catch ex As Exception
                            _ErrorMsg = "Error in Real Time data:  " & ex.ToString
                            WResult = False
                        End Try

                        If WResult Then
                            Dim LDTime As DateTime
                            LineD = ""
                            Try
                                ' The API time is parsed, converted to local time, and split into
                                ' a yyyy-MM-dd date and a time-of-day field.
                                DTemp = DateTime.Parse(TimeD)
                                LDTime = DTemp.ToLocalTime
                                ' convert the UTC to Local, then parse out the day and time values
                                LineD = LDTime.ToString("yyyy-MM-dd") & "," & LDTime.TimeOfDay.ToString
                                ' The file holds one line: local date, time of day, pnode id, name
                                ' and real-time price.
                                LineD = LineD & "," & IdD & "," & NameD & "," & LmpD
                            Catch ex As Exception
                                _ErrorMsg = "Cannot parse date in Real Time data:  " & TimeD & " - " & ex.ToString
                                WResult = False
                            End Try

                            If WResult Then
                                ' write the data to a file
                                Try
                                    ' Here FName is the configured FileName, because dated names
                                    ' are only built for page downloads and the DayAhead case, so
                                    ' each run overwrites the previous value.
                                    System.IO.File.WriteAllText(FPath + "\" + FName, LineD)
                                    WResult = True
                                    '*********************************
                                    ' do copies in other locations
                                    BuildDupInDirs(_Section, FPath, LineD, FName)

                                    ' save a file with the change time for monitoring/alarms
                                    If _TextFileName > "" Then
                                        Try
                                            Tmp = DateTime.Now.ToString
                                            System.IO.File.WriteAllText(FPath + "\" + _TextFileName, Tmp)
                                            BuildDupInDirs("", FPath, Tmp, TextFileName)
                                        Catch exRRT As Exception
                                            _ErrorMsg = exRRT.ToString
                                        End Try
                                    End If
                                Catch exRR As Exception
                                    _ErrorMsg = exRR.ToString
                                    WResult = False
                                End Try
                            End If

                        End If
                    End If
            End Select
        End If

        ' set the next try based on success/failure/daily
        _NextTry = DateTime.Now.AddMinutes(_UpdMin)
        ' A failure keeps the UpdMin retry time set just above.
        If WResult Then
            _LastSuccess = DateTime.Now
            _SuccessFname = FName
            If _OnceDaily Then
                ' One minute after the coming midnight.
                _NextTry = DateTime.Now.AddDays(1).Date.AddMinutes(1)
            End If
            If _AddFname Then
                'no change in date for once daily data
                If _PrefixDate < DateTime.Now.AddDays(1).Date Then
                    _PrefixDate = _PrefixDate.AddDays(1).Date
                    _NextTry = DateTime.Now.AddMinutes(1)
                End If
            End If
        End If

        _Change = True
        _Running = False
        ' NotTried becomes False after the first attempt, whatever its outcome.
        _NotTried = False
    End Sub

    ''' <summary>
    ''' Returns the prefix date as yyyyMMdd followed by FileName, or by -da.csv when FileName is
    ''' empty; a prefix date in the past is first raised to today, so names never carry a date
    ''' before today.
    ''' </summary>
    Private Function BuildFname() As String
        Dim Pref As String

        If _PrefixDate < Date.Now.Date Then
            _PrefixDate = Date.Now.Date
        End If

        Pref = _PrefixDate.Year.ToString & _PrefixDate.Month.ToString("00") & _PrefixDate.Day.ToString("00")
        If _FileName = "" Then
            Pref &= "-da.csv"
        Else
            Pref &= _FileName
        End If

        BuildFname = Pref
    End Function

    ''' <summary>
    ''' Writes FileData into the subfolders GAOM_A to GAOM_T of Path, creating them when needed;
    ''' creation and write errors are ignored so one bad folder does not stop the rest. Each folder
    ''' is pruned when Section is DayAhead.
    ''' </summary>
    Private Sub BuildDupInDirs(ByVal Section As String, ByVal Path As String, ByVal FileData As String, ByVal FileName As String)
        Dim i As Integer
        Dim TDir As String

        'do copies in other locations
        For i = 1 To 20
            ' Chr(i + 64) maps 1 to 20 onto the letters A to T.
            TDir = Path & "\GAOM_" & Chr(i + 64)
            If Not IO.Directory.Exists(TDir) Then
                Try
                    IO.Directory.CreateDirectory(TDir)
                Catch ex As Exception
                End Try
            End If
            ' Checked again because the folder creation above may have failed.
            If IO.Directory.Exists(TDir) Then
                Try
                    System.IO.File.WriteAllText(TDir + "\" & FileName, FileData)
                Catch ex As Exception
                End Try

                ' clear any old files
                If Section = "DayAhead" Then
                    ClearOldFiles(TDir)
                End If
            End If
        Next

    End Sub

    ' clear files over 10 days old
    Private Sub ClearOldFiles(ByVal Path As String)
        Dim OldestDT As DateTime
        Dim File As String
        Dim Filter As String

        ' Only files ending in -da.csv are candidates; that is the suffix BuildFname uses when
        ' FileName is empty.
        Filter = "*-da.csv"
        OldestDT = DateTime.Now.AddDays(-10)

        For Each File In System.IO.Directory.GetFiles(Path, Filter)
            ' Age is judged by file creation time, not by the date in the name; a file created
            ' exactly at the cutoff is kept, and delete errors are ignored.
            If System.IO.File.GetCreationTime(File) < OldestDT Then
                Try
                    System.IO.File.Delete(File)
                Catch ex As Exception
                End Try
            End If
        Next


    End Sub


End Class
