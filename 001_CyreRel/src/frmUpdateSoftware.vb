''' <summary>
''' Runs an update check in a form that starts hidden: a timer steps through pinging the server,
''' gathering device, computer and web details, listing the program, its modules and the DLLs
''' (optionally all files) under its folder as grid rows, and querying the server per row. Each
''' row's object cell holds a clsUpdateInfo that the query, download and hash check read back by row
''' index. Downloads are saved as the file name plus ".new", and a renamer started on restart is
''' given a mask for them. The host learns state through events and supplies device details through
''' a ByRef event.
''' </summary>
Public Class frmUpdateSoftware
    ''' <summary>
    ''' Values start at 1 and run without gaps because TimerCheck_Tick advances with _Progress += 1;
    ''' inserting or reordering a member changes the order of the steps.
    ''' </summary>
    Private Enum ProgressEnum
        None = 1
        Start = 2
        ServerCheck = 3
        CreatingMainUpdateLog = 4
        CreatingModuleList = 5
        CheckForWebVersion = 6
        FilterResult = 7
        Finished = 8
    End Enum
    Private _liLog As List(Of String)
    ''' <summary>
    ''' Guards Initialize so it runs once; it moves to IsInitializing before Me.Show, so the Load
    ''' handler, which calls Initialize again, returns at once.
    ''' </summary>
    Private _Init As CyreRel.TB.Enumerations.modEnumeration.InitializeEnum = CyreRel.TB.Enumerations.modEnumeration.InitializeEnum.NotInitialized
    Private _Url As Uri
    ''' <summary>
    ''' Current step of the timer-driven check; None and Finished both count as idle in the running
    ''' test of TimerCheck_Tick.
    ''' </summary>
    Private _Progress As ProgressEnum
    ''' <summary>
    ''' Shared software, computer, web and device parts; FillRowWithData puts them into each row's
    ''' own clsUpdateInfo, so they must be filled before the module list is built.
    ''' </summary>
    Private _UpdateInfo As New clsUpdateInfo
    Dim cWindowsControl As New clsWindowsControl

    Dim cUpdateFunctions As New clsUpdateFunctions
    ''' <summary>
    ''' Set while a timer step runs; Log and CheckOnlineFiles call Application.DoEvents, which can
    ''' let TimerCheck tick again, and this flag makes such a nested tick return at once.
    ''' </summary>
    Private _ActiveCalcFlag As Boolean
    ''' <summary>
    ''' Rows the server offers a usable file for, including same or older versions when
    ''' chkAllowOlderVersions is checked; a non-zero count enables the download checkbox.
    ''' </summary>
    Private _NewFileCount As Integer
    ''' <summary>
    ''' Rows whose online version is strictly newer than the local one; only this count decides
    ''' UpdateAvailable.
    ''' </summary>
    Private _NewImportantFileCount As Integer
    ''' <summary>
    ''' Raised by the download handler only after the hash matches; it decides whether the restart
    ''' button is enabled.
    ''' </summary>
    Private _NewDownloadedCount As Integer
    Private _UpdateAvailable As Boolean
    Private _UpdateCheckActive As Boolean
    ''' <summary>
    ''' Its Progress and FileDownloaded events carry the row index passed to ReadFileFromWebSite,
    ''' which is how the handlers find their grid row.
    ''' </summary>
    Private WithEvents cDownloader As New clsFileDownloader
    ''' <summary>
    ''' Marker placed before the extension of beta file names and searched for in online links to
    ''' tell beta offers apart.
    ''' </summary>
    Private _BetaWord As String = "_BETA"
    Private _Domain As String = "www.updateserver.example/updates"

    Public Event OnUpdateCheck(ByVal CheckActive As Boolean)
    Public Event OnUpdateAvailable(ByVal Available As Boolean)
    Public Event OnDeviceRequest(ByRef PersonalCode As String, ByRef DeviceName As String, ByRef Version As String)
    Public Event OnRestartRequest()

    Public Property Domain() As String
        Get
            Return _Domain
        End Get
        Set(ByVal value As String)
            _Domain = value
            ' Rebuilt here because the server step and CheckOnlineFiles read only _Url, never
            ' _Domain; Initialize builds it the same way at start.
            _Url = New Uri("https://" & _Domain & "/update.aspx")
        End Set
    End Property
    ''' <summary>
    ''' Raises OnUpdateCheck only when the value changes, and a change to True starts a check.
    ''' </summary>
    Public Property UpdateCheckActive() As Boolean
        Get
            Return _UpdateCheckActive
        End Get
        Set(ByVal value As Boolean)
            If _UpdateCheckActive <> value Then
                _UpdateCheckActive = value
                RaiseEvent OnUpdateCheck(value)
                If value = True Then
                    ' While hidden, a check runs at most about once a day, judged by the last
                    ' write time of the marker file that StartCheck rewrites; the child-file scan
                    ' is switched off for these background checks.
                    If Me.Visible = False Then
                        chkChildUpdates.Checked = False
                        Dim MustCheck As Boolean
                        If _fiTempTodayCheck.Exists Then
                            Dim dt As DateTime = Now()
                            Dim dtDiff As TimeSpan = dt.Subtract(_fiTempTodayCheck.LastWriteTime)
                            ' Example: a marker written 20 hours ago gives TotalDays of about
                            ' 0.83, so no check runs; 30 hours gives 1.25 and a check starts.
                            If dtDiff.TotalDays > 1 Then
                                MustCheck = True
                            Else
                                MustCheck = False
                            End If
                        Else
                            MustCheck = True
                        End If

                        If MustCheck = True Then
                            StartCheck()
                        Else
                            ' When skipped, the flag is set back and listeners receive False right
                            ' after the True raised above.
                            _UpdateCheckActive = False
                            RaiseEvent OnUpdateCheck(False)
                        End If
                    Else
                        StartCheck()
                    End If
                End If
            End If
        End Set
    End Property
    Public Property UpdateAvailable() As Boolean
        Get
            Return _UpdateAvailable
        End Get
        Set(ByVal value As Boolean)
            ' Like UpdateCheckActive, the event is raised only on a real change.
            If _UpdateAvailable <> value Then
                _UpdateAvailable = value
                RaiseEvent OnUpdateAvailable(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reset all module at start up
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSettings()
        ' Puts the check back to idle and clears the log, grid, progress bars and counters;
        ' StartCheck calls it before every run.
        _Progress = ProgressEnum.None
        _liLog = New List(Of String)
        chkDownload.Checked = False
        chkDownload.Enabled = False

        dgv.Rows.Clear()
        ' The timer stops here; StartCheck turns it back on only after setting the first step.
        TimerCheck.Enabled = False
        rtbLog.Text = ""

        _ActiveCalcFlag = False
        prgBarStep.Value = 0
        prgBarAll.Value = 0
        btnRestart.Enabled = False
        _NewFileCount = 0
        _NewImportantFileCount = 0
        _NewDownloadedCount = 0

        ' A new FileInfo is made on each reset because a FileInfo caches Exists and LastWriteTime
        ' once read; the marker lies in the temp folder and is named after the product.
        _fiTempTodayCheck = New IO.FileInfo(IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "updatecheck_" & My.Application.Info.ProductName & ".txt"))
    End Sub
    ''' <summary>
    ''' This sub initialize all modules needed one time
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' A second call, including the one from Load while this one is still running, leaves at
        ' once.
        If _Init <> TB.Enumerations.modEnumeration.InitializeEnum.NotInitialized Then Exit Sub
        _Init = TB.Enumerations.modEnumeration.InitializeEnum.IsInitializing

        ResetSettings()

        dgv.Dock = DockStyle.None

        ' Showing once at zero opacity and outside the taskbar creates the window without a
        ' visible flash; Show fires Load, which sees IsInitializing and keeps the opacity at 0.
        Me.Opacity = 0
        Me.ShowInTaskbar = False

        Try
            Me.Show()
            Application.DoEvents()
        Catch ex As Exception

        End Try

        ' Once the window exists the form is hidden again; TimerMakeVisibleAtStartUp later
        ' restores opacity and the taskbar entry so a later Show appears normally.
        Me.Visible = False
        WebBrowser1.Visible = False
        btnRestart.Enabled = True
        chkDownload.Enabled = False
        _Url = New Uri("https://" & _Domain & "/update.aspx")

        With dgv
            .Dock = DockStyle.Fill
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            .Columns("dgv_description").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .MultiSelect = True
        End With

        With rtbLog
            .Cursor = Cursors.Arrow
            .BorderStyle = BorderStyle.None
            .Multiline = True
            .Dock = DockStyle.Fill
            .BackColor = Me.Panel5.BackColor
            .ForeColor = Color.SteelBlue
        End With

        TabPageLog.BackColor = Panel5.BackColor
        TabPageBrowser.BackColor = Panel5.BackColor

        prgBarStep.Dock = DockStyle.Fill
        prgBarAll.Dock = DockStyle.Fill

        chkLog.Checked = False
        chkChildUpdates.Checked = False

        dgv.Dock = DockStyle.Fill

        btnCheck.BackgroundImage = imgInfo.Images("InfoIcon.png")

        PanelLogo.BackgroundImage = imgLogo.Images(0)
        _Init = TB.Enumerations.modEnumeration.InitializeEnum.Initialized

        ' One-shot timer that finishes start-up after this method has returned.
        TimerMakeVisibleAtStartUp.Enabled = True
    End Sub
    Private Sub Log(ByVal Wort As String)
        Dim DebugText As String = ""

        ' Each entry is stored with a short time stamp and a "| " separator; the list keeps at
        ' most 9999 entries, dropping the oldest as the 10000th arrives.
        Wort = Now.ToShortTimeString & "| " & Wort
        _liLog.Add(Wort)

        If _liLog.Count > 9999 Then
            _liLog.RemoveAt(0)
        End If

        ' The on-screen log changes only while chkLog is checked, and then shows the last nine
        ' entries.
        If chkLog.Checked = False Then Exit Sub
        Dim i As Integer

        ' Example: with 20 entries the loop runs from 11 to 19. Each line keeps the text after the
        ' first "| ", the stored stamp's separator, and gets the current time in place of the
        ' stored one.
        For i = Math.Max(_liLog.Count - 1 - 8, 0) To _liLog.Count - 1
            DebugText = DebugText & Now.ToShortTimeString & "| " & _liLog(i).Substring(_liLog(i).IndexOf("| ") + "| ".Length) & vbCrLf
        Next

        rtbLog.SuspendLayout()
        rtbLog.Text = DebugText
        rtbLog.ResumeLayout()
        ' Lets the text box repaint during long steps; it also lets timer ticks through, which
        ' _ActiveCalcFlag handles.
        Application.DoEvents()
    End Sub
    Private Sub frmUpdateSoftware_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing a visible form only hides it, so the instance, its timers and its state live on;
        ' a close while already hidden goes ahead.
        If Me.Visible = True Then
            Me.Visible = False
            e.Cancel = True
        Else

        End If
    End Sub
    Private Sub frmUpdateSoftware_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load first runs from Me.Show inside Initialize while _Init is IsInitializing, so the
        ' form stays transparent and the call below returns at once.
        If _Init <> CyreRel.TB.Enumerations.modEnumeration.InitializeEnum.Initialized Then
            Me.Opacity = 0
        Else
            Me.Opacity = 1
        End If
        Initialize()
    End Sub

#Region "Update process"
#Region "Start"

    ''' <summary>
    ''' Marker whose last write time records when the last check started; ResetSettings sets it from
    ''' the constructor, so it exists before the UpdateCheckActive setter reads it.
    ''' </summary>
    Dim _fiTempTodayCheck As IO.FileInfo

    Private Sub StartCheck()
        ' The wait cursor is shown only when the form is visible, so background checks leave the
        ' host's cursor alone.
        If Me.Visible = True Then Windows.Forms.Cursor.Current = Cursors.WaitCursor
        TimerCheck.Enabled = False

        ' ResetSettings stops the timer and sets the step to None before Start is set and the
        ' timer re-enabled, so a check already running starts over from the beginning.
        ResetSettings()

        Log("Start update check")
        _Progress = ProgressEnum.Start
        TimerCheck.Enabled = True

        ' The marker is deleted and written again so its last write time becomes now; errors in
        ' either are ignored, and the daily test then uses whatever time the file still has.
        If _fiTempTodayCheck.Exists Then
            Try
                _fiTempTodayCheck.Delete()
            Catch ex As Exception

            End Try
        End If
        Try
            My.Computer.FileSystem.WriteAllText(_fiTempTodayCheck.FullName, My.Application.Info.ProductName, False)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        StartCheck()
    End Sub
#End Region
#Region "Main sub"
    Private Sub TimerCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCheck.Tick
        ' A tick arriving through DoEvents while a step is still running leaves here.
        If _ActiveCalcFlag = True Then Exit Sub

        Dim Running As Boolean

        ' Any step other than None or Finished counts as running; the property raises
        ' OnUpdateCheck only when this differs from its current value.
        Select Case _Progress
            Case ProgressEnum.None, ProgressEnum.Finished
                Running = False

            Case Else
                Running = True
        End Select

        If Running = False Then
            If Me.Visible = True Then Windows.Forms.Cursor.Current = Cursors.Default
            UpdateCheckActive = False
        Else
            If Me.Visible = True Then Windows.Forms.Cursor.Current = Cursors.WaitCursor
            UpdateCheckActive = True
        End If

        ' Each tick performs one step and, on success, adds 1 to _Progress so the next tick runs
        ' the following step; the timer interval therefore paces the whole check.
        Select Case _Progress
            Case ProgressEnum.Start
                _ActiveCalcFlag = True

                prgBarAll.Value = 5
                Log("Update software will check updates for" & Windows.Forms.Application.ProductName)
                _Progress += 1

                _ActiveCalcFlag = False

            Case ProgressEnum.ServerCheck
                _ActiveCalcFlag = True

                prgBarAll.Value = 10
                Log("Connecting to server: " & _Url.Host)

                Try
                    ' Ping waits up to 5000 ms; a negative reply jumps straight to Finished, and
                    ' an exception does the same with a different message.
                    If My.Computer.Network.Ping(_Url, 5000) = True Then
                        Log("Server = ONLINE")
                        _Progress += 1

                        _ActiveCalcFlag = False
                    Else
                        Log("Server = OFFLINE (" & _Url.ToString & ")")
                        Log("Try again later")
                        _Progress = ProgressEnum.Finished
                        Msg("Server does not response. Try again later.")
                    End If
                Catch ex As Exception
                    Log("No internet connection (No Ping)!")
                    Log("Connect to the internet and try again!")
                    _Progress = ProgressEnum.Finished
                    Msg("No internet connection. Connect to the internet and try again.")
                End Try

                ' Reset on every path, including the offline ones that skip the reset above.
                _ActiveCalcFlag = False

            Case ProgressEnum.CreatingMainUpdateLog
                _ActiveCalcFlag = True

                prgBarAll.Value = 15
                Log("Creating main update informations (device)")
                prgBarAll.Value = 20
                ' The device class is fixed here; DeviceRequestSub then lets the host fill in the
                ' code, name and version.
                With _UpdateInfo.DeviceInfo
                    .Class = "Frequency generator"
                End With
                DeviceRequestSub()

                prgBarAll.Value = 25
                Log("Creating main update informations (computer)")
                ' Computer and web details go into the shared _UpdateInfo that every row's object
                ' takes its parts from, so this step must come before CreatingModuleList.
                cWindowsControl.GetInfoFromComputer(_UpdateInfo.ComputerInfo)

                prgBarAll.Value = 30
                Log("Creating main update informations (web)")
                cWindowsControl.GetInfoFromWeb(_UpdateInfo.WebInfo)

                _Progress += 1
                _ActiveCalcFlag = False

            Case ProgressEnum.CreatingModuleList
                _ActiveCalcFlag = True

                prgBarAll.Value = 35
                Log("Creating main software info for " & Windows.Forms.Application.ProductName)
                dgv.Rows.Clear()

                ' chkChildUpdates decides whether every file under the folder, not only DLLs, gets
                ' a row.
                SearchLocalFiles(chkChildUpdates.Checked)
                dgv.ClearSelection()

                _Progress += 1
                _ActiveCalcFlag = False

            Case ProgressEnum.CheckForWebVersion
                _ActiveCalcFlag = True

                prgBarAll.Value = 50
                ' Runs one blocking pass over all rows, querying the server once per row; the log
                ' line below is written after it returns.
                CheckOnlineFiles()
                Log("Getting moduleinformatin from web")

                _Progress += 1
                _ActiveCalcFlag = False

            Case ProgressEnum.FilterResult
                _ActiveCalcFlag = True

                prgBarAll.Value = 90
                Log("Filtering result")

                FilterResult()
                If _NewImportantFileCount > 0 Then
                    UpdateAvailable = True
                Else
                    UpdateAvailable = False
                End If


                ' _NewFileCount can be non-zero while _NewImportantFileCount is 0 when same or
                ' older versions are allowed, so the download box may be enabled while
                ' UpdateAvailable stays False.
                If _NewFileCount > 0 Then
                    chkDownload.Enabled = True
                    Msg("Click the download button to download newer files.")
                Else
                    Msg("You are already up to date")
                End If

                _Progress += 1
                _ActiveCalcFlag = False

            ' Reached one tick after a step sets Finished; it stops the timer and returns to None,
            ' so the next StartCheck begins cleanly.
            Case ProgressEnum.Finished, ProgressEnum.None
                _ActiveCalcFlag = True

                prgBarAll.Value = 100
                Log("Fineshed")
                TimerCheck.Enabled = False

                _Progress = ProgressEnum.None

                _ActiveCalcFlag = False
        End Select
    End Sub
    Private Sub DeviceRequestSub()
        Dim ProductName As String = ""
        Dim Produktcode As String = ""
        Dim Version As String = ""

        ' Handlers get the three strings ByRef in the event's order (code, name, version) and fill
        ' them; with no handler attached they stay empty when passed on below.
        RaiseEvent OnDeviceRequest(Produktcode, ProductName, Version)

        _UpdateInfo.DeviceInfo.PersonalCode = cUpdateFunctions.PrettyPrint(Produktcode)
        _UpdateInfo.DeviceInfo.Version = cUpdateFunctions.VersionParser(Version)
        _UpdateInfo.DeviceInfo.Name = cUpdateFunctions.PrettyPrint(ProductName)
    End Sub
    ''' <summary>
    ''' Messages appear only when the form is visible, so background checks stay silent.
    ''' </summary>
    Private Sub Msg(ByVal Text As String)
        If Me.Visible = True Then
            MessageBox.Show(Text)
        End If
    End Sub
    Private Sub FilterResult()
        ' In log mode every row stays, so rows the server gave no link for can still be inspected.
        If chkLog.Checked = True Then Exit Sub

        Dim i As Integer

        i = 0
        ' After RemoveAt the next row moves into index i, so i steps back before the common i +=
        ' 1. Example: rows A, B, C with B lacking a link: at i = 1 B is removed, i goes to 0 then
        ' 1, and C is checked at 1.
        Do While i <= dgv.Rows.Count - 1
            If String.IsNullOrEmpty(dgv.Rows(i).Cells("dgv_onlinelink").Value) Then
                dgv.Rows.RemoveAt(i)
                i -= 1
                Application.DoEvents()
            End If
            i += 1
        Loop
    End Sub
    Private Sub CheckOnlineFiles()
        Dim UpdateInfo As New clsUpdateInfo

        ' Seeded non-empty so the first row is queried; after each row WebResult holds the reply
        ' or error text plus a space, so it stays non-empty and the next pass takes the following
        ' row.
        Dim WebResult As String = "dummy"
        Dim _dtStartTime As DateTime = Now
        ' Both are fixed locals: values are always sent Base64-encoded and the debug flag is never
        ' added to the query.
        Dim SaveToDisk As Boolean = True
        Dim DebugMode As Boolean = False

        Dim vOnlineVersion As Version
        Dim sOnlineLink As String = ""
        Dim iOnlineFileSize As Integer
        Dim sOnlineHash As String
        Dim vLocalVersion As Version

        Dim isUsable As Boolean

        Dim StatusPicture As String = "NoInfoIcon.png"

        Dim i As Integer

        i = 0
        Do While i <= dgv.Rows.Count - 1
            dgv.ClearSelection()
            ' Keeps the current row in view with up to three rows above it and selects it as a
            ' visible marker of progress.
            dgv.FirstDisplayedScrollingRowIndex = Math.Max(0, i - 3)
            dgv.Rows(i).Selected = True

            ' Once ten seconds have passed since the pass began, WebResult is forced to a
            ' non-empty value before the test below.
            If Now.Subtract(_dtStartTime).TotalSeconds > 10 Then WebResult = "timeout"

            If WebResult.Length > 0 Then
                WebResult = ""

                Try
                    Dim strUrl As New System.Text.StringBuilder

                    ' The row's object cell holds the clsUpdateInfo stored by FillRowWithData; its
                    ' properties become a key/value dictionary that forms the query string.
                    UpdateInfo = dgv.Rows(i).Cells("dgv_object").Value

                    Dim newDic As Dictionary(Of String, Object) = cWindowsControl.CreateDictionaryOfClass(UpdateInfo)

                    strUrl.Append("?update=1&")

                    If SaveToDisk = True Then
                        strUrl.Append("ENCODER=BASE64T&")
                    End If

                    If DebugMode = True Then
                        strUrl.Append("debug=1&")
                    End If

                    ' Each value is Base64-encoded with "=" padding replaced by "_", so a trailing
                    ' "==" becomes "__"; a value that fails is written to the debug output and
                    ' left out while the others are still sent.
                    For Each newKey As String In newDic.Keys
                        Try

                            Dim str As String = newDic(newKey).ToString

                            If Not str Is Nothing Then
                                If SaveToDisk = True Then
                                    str = CyreRel.TB.String.modString.ToBase64String(str)
                                    str = str.Replace("=", "_")
                                End If

                                strUrl.Append(newKey & "=" & str & "&")
                            End If

                        Catch ex As Exception
                            Debug.WriteLine("eror in frmUpdateSoftware:CheckOnlineFiles: " & ex.Message)
                        End Try

                    Next

                    ' The query starts with "?" and is appended to the absolute form of _Url;
                    ' every pair, the last included, ends with "&".
                    Dim UrlWeb As New Uri(_Url.AbsoluteUri & strUrl.ToString)

                    Try
                        Log("Reading online information: " & New IO.FileInfo(UpdateInfo.ModuleInfo.FileName).Name)

                    Catch ex As Exception
                        Debugger.Break()
                    End Try
                    ' A space is appended so the result is never empty; a blank reply therefore
                    ' has length 1 and falls under the length test below.
                    WebResult = CyreRel.TB.Web.modWeb.ReadWebSite(UrlWeb.AbsoluteUri) & " "

                    If chkLog.Checked = True Then
                        Dim strBaseDirectory As String = UpdateInfo.ModuleInfo.BaseDirectory
                        If strBaseDirectory.EndsWith("\") = False Then
                            strBaseDirectory = strBaseDirectory & "\"
                        End If

                        ' In log mode the request and reply are saved under a "log" folder beside
                        ' the application, mirroring the file's path relative to its base
                        ' directory. Example: base C:\App and file C:\App\plugins\a.dll give
                        ' log\plugins\a.dll.log.
                        Dim fiBaseFile As New IO.FileInfo(TB.SystemMain.modSystem.AppPath() & "log\" & New IO.FileInfo(UpdateInfo.ModuleInfo.FileName).FullName.Substring(strBaseDirectory.Length) & ".log")
                        CyreRel.TB.FileSystem.modFileSystem.CreateDirectories(fiBaseFile.Directory)
                        CyreRel.TB.FileSystem.modFileSystem.SaveFile(fiBaseFile.FullName, UrlWeb.AbsoluteUri & vbCrLf & vbCrLf & WebResult, True)
                    End If

                    ' Replies shorter than 10 characters count as no information and get the
                    ' no-info icon.
                    If WebResult.Length < 10 Then
                        dgv.Rows(i).Cells("dgv_stateimage").Value = imgInfo.Images("NoInfoIcon.png")
                    Else
                        ' Values are read from "key=value;" pairs: version, link text (which
                        ' DownloadFiles later splits at "|") and size in bytes.
                        vOnlineVersion = cUpdateFunctions.VersionParser(CyreRel.TB.String.modString.ExtractStringFromString(WebResult, 0, "Online_Version=", ";"))
                        sOnlineLink = CyreRel.TB.String.modString.ExtractStringFromString(WebResult, 0, "Online_Link=", ";")
                        iOnlineFileSize = CInt(TB.Math.modMath.myVal(CyreRel.TB.String.modString.ExtractStringFromString(WebResult, 0, "Online_FileSize=", ";")))
                        ' The hash is 16 characters that may hold ";" themselves, so it is read by its length.
                        Dim HashStart As Integer = WebResult.IndexOf("Online_Hash=")
                        ' Mid counts from 1 while IndexOf counts from 0, hence the extra 1 after
                        ' the key's length; a missing key gives an empty hash.
                        sOnlineHash = If(HashStart < 0, "", Mid(WebResult, HashStart + "Online_Hash=".Length + 1, 16))
                        Try

                            dgv.Rows(i).Cells("dgv_onlineversion").Value = vOnlineVersion
                            vLocalVersion = cUpdateFunctions.VersionParser(dgv.Rows(i).Cells("dgv_localversion").Value)

                            ' A row starts usable and any failed rule turns it off: no link, a
                            ' size of 0 or less, a beta link while chkBeta is off, or a local
                            ' version not older than the online one unless chkAllowOlderVersions
                            ' is checked.
                            isUsable = True

                            If sOnlineLink.Length <= 0 Then
                                isUsable = False
                                StatusPicture = "NoInfoIcon.png"
                            End If

                            If iOnlineFileSize <= 0 Then
                                isUsable = False
                                StatusPicture = "NoInfoIcon.png"
                            End If

                            If sOnlineLink.Contains(_BetaWord) And chkBeta.Checked = False Then
                                isUsable = False
                            End If

                            If vLocalVersion >= vOnlineVersion And chkAllowOlderVersions.Checked = False Then
                                isUsable = False
                                StatusPicture = "OkIcon.png"
                            End If

                            If isUsable = True Then
                                If vLocalVersion <= New Version(0, 0, 0, 0) And vOnlineVersion <= New Version(0, 0, 0, 0) Then
                                    isUsable = True
                                End If
                            End If

                            ' Usable rows get link, size, hash and a tooltip; the raw byte count
                            ' goes into the Tag for the downloader while the cell shows the
                            ' formatted size.
                            If isUsable = True Then
                                dgv.Rows(i).Cells("dgv_onlinelink").Value = sOnlineLink
                                dgv.Rows(i).Cells("dgv_progress").ToolTipText = sOnlineLink

                                dgv.Rows(i).Cells("dgv_filesize").Value = CyreRel.TB.Math.modMath.BytesToKbMbGb(iOnlineFileSize)
                                dgv.Rows(i).Cells("dgv_filesize").Tag = iOnlineFileSize

                                dgv.Rows(i).Cells("dgv_onlinehash").Value = sOnlineHash

                                ' Only a strictly newer online version counts as important; a beta
                                ' link sets the beta icon whatever the version.
                                If vLocalVersion < vOnlineVersion Then
                                    _NewImportantFileCount += 1
                                    StatusPicture = "DownloadIcon.png"
                                Else
                                    StatusPicture = "InfoIcon.png"
                                End If
                                If sOnlineLink.Contains(_BetaWord) = True Then
                                    StatusPicture = "BetaIcon.png"
                                End If

                                _NewFileCount += 1
                            Else
                                ' Unusable rows are unticked, so DownloadFiles skips them, and
                                ' show the up-to-date icon.
                                dgv.Rows(i).Cells("dgv_use").Value = False
                                StatusPicture = "OkIcon.png"
                            End If

                            dgv.Rows(i).Cells("dgv_stateimage").Value = imgInfo.Images(StatusPicture)

                        Catch ex As Exception

                        End Try
                    End If

                    ' In log mode the raw reply is also shown in the browser tab.
                    If chkLog.Checked = True Then
                        WebBrowser1.DocumentText = WebResult
                        WebBrowser1.Visible = True
                    End If

                Catch ex As Exception
                    ' A failed row goes on to the next one at once, as an answer would.
                    WebResult = ex.Message & " "
                    Log("Error reading online information: " & ex.Message)
                End Try

                ' The row index advances only inside the non-empty branch; since WebResult is
                ' always non-empty at this point, each pass handles one row.
                i += 1
            End If

            Try
                ' DoEvents and a 50 ms pause between rows keep the form responsive during this
                ' blocking loop.
                Application.DoEvents()
            Catch ex As Exception

            End Try
            System.Threading.Thread.Sleep(50)
        Loop

        dgv.FirstDisplayedScrollingRowIndex = 0
        dgv.ClearSelection()
    End Sub
    ''' <summary>
    ''' Adds rows in tiers, each with its own background colour: the entry program, its loaded
    ''' modules, every DLL under its folder, optionally every other file, and with chkBeta beta
    ''' copies of listed executables. lstPath holds lower-cased full paths so a file listed in an
    ''' earlier tier is skipped later.
    ''' </summary>
    Private Sub SearchLocalFiles(ByVal SearchForChildFiles As Boolean)
        Dim lstPath As New List(Of String)

        Log("Creating executing assembly list")
        Dim lSoftwareInfoList As New List(Of clsUpdateInfo.SoftwareInfoClass)

        Dim uriApp As New Uri(System.Reflection.Assembly.GetEntryAssembly.CodeBase)
        Dim fiApp As New IO.FileInfo(uriApp.LocalPath)
        ' The entry program's details go into the shared _UpdateInfo.SoftwareInfo, which
        ' FillRowWithData then attaches to every row as its SoftwareInfo part.
        cWindowsControl.GetInfoFromFile(fiApp.Directory, fiApp, _UpdateInfo.SoftwareInfo)
        lSoftwareInfoList.Add(_UpdateInfo.SoftwareInfo)
        lstPath.Add(fiApp.FullName.ToLower)

        Dim i As Integer
        Dim RowIndex As Integer
        Dim SoftwareInfo As clsUpdateInfo.SoftwareInfoClass

        For i = 0 To lSoftwareInfoList.Count - 1
            SoftwareInfo = lSoftwareInfoList(i)
            ' The bar takes the share done in percent, rounded on assignment to the Integer value:
            ' the first of 3 items gives 33.
            prgBarStep.Value = ((i + 1) / lSoftwareInfoList.Count) * 100
            RowIndex = dgv.Rows.Add()

            FillRowWithData(dgv, RowIndex, Color.FromArgb(255, 255, 50), SoftwareInfo, True)
        Next

        Log("Creating main module list")
        lSoftwareInfoList = New List(Of clsUpdateInfo.SoftwareInfoClass)
        Dim intMain As Integer = System.Reflection.Assembly.GetEntryAssembly.GetLoadedModules(False).Length - 1
        For i = 0 To intMain
            ' Each loaded module is mapped to its assembly's file; paths already in lstPath are
            ' skipped.
            Dim Modul As System.Reflection.Module = System.Reflection.Assembly.GetEntryAssembly.GetLoadedModules(False)(i)
            prgBarStep.Value = ((i + 1) / (intMain + 1)) * 100

            SoftwareInfo = New clsUpdateInfo.SoftwareInfoClass

            uriApp = New Uri(Modul.Assembly.CodeBase)
            Dim fiChild As New IO.FileInfo(uriApp.LocalPath)
            If lstPath.Contains(fiChild.FullName.ToLower) = False Then
                cWindowsControl.GetInfoFromFile(fiApp.Directory, fiChild, SoftwareInfo)
                lSoftwareInfoList.Add(SoftwareInfo)
                lstPath.Add(fiChild.FullName.ToLower)
            End If
        Next

        intMain = lSoftwareInfoList.Count - 1
        For i = 0 To intMain
            SoftwareInfo = lSoftwareInfoList(i)
            prgBarStep.Value = ((i + 1) / lSoftwareInfoList.Count) * 100
            RowIndex = dgv.Rows.Add()
            FillRowWithData(dgv, RowIndex, Color.FromArgb(255, 255, 100), SoftwareInfo, True)
        Next

        Log("Creating folder module list")
        lSoftwareInfoList = New List(Of clsUpdateInfo.SoftwareInfoClass)
        ' The folder and all subfolders are searched for DLLs; the search is repeated inside the
        ' loop to pick item i.
        intMain = fiApp.Directory.GetFiles("*.dll", System.IO.SearchOption.AllDirectories).Length - 1
        For i = 0 To intMain

            Dim fiChild As IO.FileInfo = fiApp.Directory.GetFiles("*.dll", System.IO.SearchOption.AllDirectories)(i)
            prgBarStep.Value = ((i + 1) / (intMain + 1)) * 100
            If lstPath.Contains(fiChild.FullName.ToLower) = False Then
                SoftwareInfo = New clsUpdateInfo.SoftwareInfoClass

                cWindowsControl.GetInfoFromFile(fiApp.Directory, fiChild, SoftwareInfo)
                lSoftwareInfoList.Add(SoftwareInfo)
                lstPath.Add(fiChild.FullName.ToLower)
            End If
        Next

        intMain = lSoftwareInfoList.Count - 1
        dgv.SuspendLayout()
        For i = 0 To intMain
            SoftwareInfo = lSoftwareInfoList(i)
            prgBarStep.Value = ((i + 1) / lSoftwareInfoList.Count) * 100
            RowIndex = dgv.Rows.Add()
            FillRowWithData(dgv, RowIndex, Color.FromArgb(255, 255, 160), SoftwareInfo, True)
        Next
        dgv.ResumeLayout()

        If SearchForChildFiles = True Then
            Log("Creating folder file list")
            lSoftwareInfoList = New List(Of clsUpdateInfo.SoftwareInfoClass)
            intMain = fiApp.Directory.GetFiles("*.*", System.IO.SearchOption.AllDirectories).Length - 1
            For i = 0 To intMain

                Dim fiChild As IO.FileInfo = fiApp.Directory.GetFiles("*.*", System.IO.SearchOption.AllDirectories)(i)
                prgBarStep.Value = ((i + 1) / (intMain + 1)) * 100

                ' Files whose extension occurs in the exclusion string are skipped; a file with no
                ' extension gives an empty string, which Contains always finds, so it is skipped
                ' too.
                If ".log;.new;.tmp;.bak;.thumbs.db;".Contains(fiChild.Extension.ToLower) = False Then
                    If lstPath.Contains(fiChild.FullName.ToLower) = False Then
                        SoftwareInfo = New clsUpdateInfo.SoftwareInfoClass

                        cWindowsControl.GetInfoFromFile(fiApp.Directory, fiChild, SoftwareInfo)
                        lSoftwareInfoList.Add(SoftwareInfo)
                        lstPath.Add(fiChild.FullName.ToLower)
                        Log("Creating folder file list: " & fiChild.Name)
                    End If
                End If
            Next

            intMain = lSoftwareInfoList.Count - 1
            dgv.SuspendLayout()
            For i = 0 To intMain
                SoftwareInfo = lSoftwareInfoList(i)
                prgBarStep.Value = ((i + 1) / lSoftwareInfoList.Count) * 100
                RowIndex = dgv.Rows.Add()
                ' Plain files are added unticked, so they are queried but not downloaded unless
                ' the user ticks them.
                FillRowWithData(dgv, RowIndex, Color.FromArgb(240, 240, 220), SoftwareInfo, False)
            Next
            dgv.ResumeLayout()
        End If

        If chkBeta.Checked = True Then
            Log("Creating Beta file list")
            lSoftwareInfoList = New List(Of clsUpdateInfo.SoftwareInfoClass)
            Dim lBetaFiles As New List(Of String)
            ' Candidates are all files under the folder whose lower-cased paths are already in
            ' lstPath; of these only .exe files get a beta row.
            lBetaFiles.AddRange(fiApp.Directory.GetFiles("*", System.IO.SearchOption.AllDirectories).Select(Function(f) f.FullName).Where(Function(n) lstPath.Contains(n.ToLower)))

            For Each item As String In lBetaFiles
                If item.ToLower.EndsWith(".exe") Then
                    Dim fiChild As New IO.FileInfo(item)


                    SoftwareInfo = New clsUpdateInfo.SoftwareInfoClass
                    cWindowsControl.GetInfoFromFile(fiApp.Directory, fiChild, SoftwareInfo)
                    ' The file name gets the beta marker before its extension, so C:\App\tool.exe
                    ' becomes C:\App\tool_BETA.exe, and the query and the ".new" download use that
                    ' name.
                    SoftwareInfo.FileName = item.Substring(0, item.Length - fiChild.Extension.Length) & _BetaWord & fiChild.Extension

                    lSoftwareInfoList.Add(SoftwareInfo)
                    lstPath.Add(fiChild.FullName.ToLower)
                    Log("Creating beta file list: " & fiChild.Name)
                End If
            Next

            intMain = lSoftwareInfoList.Count - 1
            dgv.SuspendLayout()
            For i = 0 To intMain
                SoftwareInfo = lSoftwareInfoList(i)
                prgBarStep.Value = ((i + 1) / lSoftwareInfoList.Count) * 100
                RowIndex = dgv.Rows.Add()
                FillRowWithData(dgv, RowIndex, Color.FromArgb(240, 240, 220), SoftwareInfo, False)
            Next
            dgv.ResumeLayout()


        End If

        prgBarStep.Value = 100

    End Sub
    ''' <summary>
    ''' Builds a separate clsUpdateInfo per row from the SoftwareInfo, WebInfo, ComputerInfo and
    ''' DeviceInfo of _UpdateInfo plus the row's own ModuleInfo, then fills the visible cells.
    ''' </summary>
    Private Sub FillRowWithData(ByRef dgv As DataGridView, ByVal RowIndex As Integer, ByVal Col As Color, ByVal ChildInfo As clsUpdateInfo.SoftwareInfoClass, ByVal Activate As Boolean)
        Dim strName As String = ""
        Dim Info As New clsUpdateInfo
        Info.SoftwareInfo = _UpdateInfo.SoftwareInfo
        Info.ModuleInfo = ChildInfo
        Info.WebInfo = _UpdateInfo.WebInfo
        Info.ComputerInfo = _UpdateInfo.ComputerInfo
        Info.DeviceInfo = _UpdateInfo.DeviceInfo

        DoColorRow(RowIndex, Col, Me.dgv)
        Dim FI As New IO.FileInfo(ChildInfo.FileName)
        Dim bmp As Bitmap = TB.Imaging.modImaging.ImageFromAssociatedFile(FI, New Size(24, 24))
        Me.dgv.Rows(RowIndex).Cells("dgv_object").Value = Info
        ' The number shown is 1-based: row index 0 shows as 1.
        Me.dgv.Rows(RowIndex).Cells("dgv_number").Value = RowIndex + 1
        Me.dgv.Rows(RowIndex).Cells("dgv_use").Value = Activate
        Me.dgv.Rows(RowIndex).Cells("dgv_icon").Value = bmp
        Me.dgv.Rows(RowIndex).Cells("dgv_stateimage").Value = imgInfo.Images("QuestionIcon.png")

        ' Without a title the name falls back to the text after the last backslash, so
        ' C:\App\a.dll shows as a.dll.
        If ChildInfo.Title.Length > 0 Then
            strName = ChildInfo.Title
        Else
            If ChildInfo.FileName.Contains("\") Then
                strName = ChildInfo.FileName.Substring(ChildInfo.FileName.LastIndexOf("\") + 1)
            Else
                strName = ChildInfo.FileName
            End If
        End If

        Me.dgv.Rows(RowIndex).Cells("dgv_title").Value = strName
        Me.dgv.Rows(RowIndex).Cells("dgv_description").Value = ChildInfo.Comments

        Me.dgv.Rows(RowIndex).Cells("dgv_localversion").Value = ChildInfo.ProductVersion.ToString
        Me.dgv.Rows(RowIndex).Cells("dgv_onlineversion").Value = ""
        ' A fresh row shows an empty grey bar, since ProgressImage draws no text at 0.
        Me.dgv.Rows(RowIndex).Cells("dgv_progress").Value = ProgressImage(0)
        Log("Reading data: " & strName)
    End Sub
    Private Sub DoColorRow(ByVal RowIndex As Integer, ByVal Col As System.Drawing.Color, ByRef dgv As DataGridView)
        Dim DGV_Cell As DataGridViewCell
        For Each DGV_Cell In dgv.Rows(RowIndex).Cells
            DGV_Cell.Style.BackColor = Col
        Next
    End Sub
    ''' <summary>
    ''' Draws a 90 by 18 pixel bar: grey with a green part proportional to the value and a centred
    ''' translucent percentage; at 100 the whole bar is green with no text.
    ''' </summary>
    Private Function ProgressImage(ByVal Progress As Single) As Bitmap
        Dim sizeImg As New Size(90, 18)
        Dim sngProcess As Integer
        Dim fntView As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim sizeText As Size
        Dim txtOutput As String
        Dim brsrText As New SolidBrush(Color.FromArgb(120, 0, 0, 0))
        Dim bmp As Bitmap
        Dim g As Graphics

        Progress = CyreRel.TB.Math.modMath.myTrim(Progress, 0, 100)

        bmp = New Bitmap(sizeImg.Width, sizeImg.Height)
        g = Graphics.FromImage(bmp)
        Try
            If Progress < 100 Then
                g.Clear(Color.FromArgb(180, 180, 180))
                ' Width / 100 is a Double and is rounded on assignment: 45 gives 40.5, which
                ' rounds to the even 40 pixels.
                sngProcess = sizeImg.Width / 100 * Progress
                g.FillRectangle(Brushes.Green, New Rectangle(0, 0, sngProcess, sizeImg.Height))
                txtOutput = String.Format("{0:0.0}", Progress) & "%"
                sizeText = g.MeasureString(txtOutput, fntView).ToSize
                If Progress > 0 Then
                    g.DrawString(txtOutput, fntView, brsrText, (sizeImg.Width - sizeText.Width) / 2, (sizeImg.Height - sizeText.Height) / 2)
                End If
            Else
                g.Clear(Color.Green)
            End If
        Finally
            ' The graphics, font and brush are released here; the bitmap is returned to the
            ' caller, who stores it in a grid cell.
            If Not g Is Nothing Then g.Dispose()
            fntView.Dispose()
            brsrText.Dispose()
        End Try

        Return bmp
    End Function
    Private Sub btnCheckSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckSelected.Click
        Dim i As Integer

        ' Ticks every selected row for download; the grid allows several rows to be selected at
        ' once.
        For i = 0 To dgv.Rows.Count - 1
            If dgv.Rows(i).Selected = True Then
                dgv.Rows(i).Cells("dgv_use").Value = True
            End If
        Next

    End Sub
    Private Sub btnUncheckSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUncheckSelected.Click
        Dim i As Integer

        ' Unticks every selected row, which DownloadFiles then skips.
        For i = 0 To dgv.Rows.Count - 1
            If dgv.Rows(i).Selected = True Then
                dgv.Rows(i).Cells("dgv_use").Value = False
            End If
        Next

    End Sub
    Private Sub chkDownload_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDownload.CheckedChanged
        ' Only the change to checked starts a download; DownloadFiles unchecks the box at the end,
        ' and that second change returns here at once.
        If chkDownload.Checked = False Then Exit Sub
        DownloadFiles()
    End Sub
#End Region
#Region "Download"
    Private Sub DownloadFiles()
        Dim Back_Cursor As Cursor = Windows.Forms.Cursor.Current
        If Me.Visible = True Then Windows.Forms.Cursor.Current = Cursors.WaitCursor


        Dim i As Integer

        ' Walks all rows in order and hands each URL of ticked rows to the downloader with the row
        ' index and the expected size in bytes from the size cell's Tag.
        For i = 0 To dgv.Rows.Count - 1
            Try
                dgv.ClearSelection()
                dgv.FirstDisplayedScrollingRowIndex = Math.Max(0, i - 3)
                dgv.Rows(i).Selected = True

                Dim liUrl As List(Of String)
                Dim s As String, FileSize As Integer

                ' Any failure within a row is swallowed and the loop goes on with the next row.
                FileSize = dgv.Rows(i).Cells("dgv_filesize").Tag

                liUrl = New List(Of String)
                If dgv.Rows(i).Cells("dgv_use").Value = True Then

                    ' The link cell can hold several URLs separated by "|", each fetched in turn
                    ' for the same row.
                    liUrl.AddRange(dgv.Rows(i).Cells("dgv_onlinelink").Value.ToString.Split("|"c))

                    For Each s In liUrl
                        Try
                            cDownloader.ReadFileFromWebSite(i, s, FileSize)
                            Log("Downloading file: " & s.Substring(s.LastIndexOf("/")))

                        Catch ex As Exception

                        End Try
                    Next
                End If

            Catch ex As Exception

            End Try


        Next

        ' Cursor and view are restored and the box unticked; the restart button is enabled only if
        ' at least one file passed its hash check by this point.
        Windows.Forms.Cursor.Current = Back_Cursor
        dgv.ClearSelection()
        dgv.FirstDisplayedScrollingRowIndex = 0
        chkDownload.Checked = False

        If _NewDownloadedCount > 0 Then
            btnRestart.Enabled = True
            Msg("Click the restart button to restart the software.")
        Else
            Msg("Download with unknown errors")
        End If
    End Sub
    ''' <summary>
    ''' Saves each downloaded file as the row's file name plus ".new" (a.dll becomes a.dll.new),
    ''' replacing an older one, so the running files stay untouched until the renamer runs.
    ''' </summary>
    Private Sub cDownloader_FileDownloaded(ByVal Index As Integer, ByVal Url As String, ByVal Data() As Byte) Handles cDownloader.FileDownloaded

        Try


            Dim udtUpdate As clsUpdateInfo = dgv.Rows(Index).Cells("dgv_object").Value
            Dim fiUpdate As IO.FileInfo
            Dim strHash As String

            fiUpdate = New IO.FileInfo(udtUpdate.ModuleInfo.FileName & ".new")
            Try
                If fiUpdate.Exists = True Then fiUpdate.Delete()
                My.Computer.FileSystem.WriteAllBytes(fiUpdate.FullName, Data, False)
                ' The MD5 of the saved file is compared, ignoring case and surrounding spaces,
                ' with the hash from the server reply; an empty or different hash deletes the file
                ' and marks the row with the error icon, so it is not counted.
                strHash = CyreRel.TB.FileSystem.modFileSystem.GetMD5Hash(fiUpdate)
                dgv.Rows(Index).Cells("dgv_downloadedhash").Value = strHash
                Dim strOnlineHash As String = Convert.ToString(dgv.Rows(Index).Cells("dgv_onlinehash").Value).Trim
                If String.IsNullOrEmpty(strHash) OrElse Not String.Equals(strHash.Trim, strOnlineHash, StringComparison.OrdinalIgnoreCase) Then
                    fiUpdate.Delete()
                    dgv.Rows(Index).Cells("dgv_stateimage").Value = imgInfo.Images("ErrorIcon.png")
                    Log("Downloaded file does not match the expected hash: " & fiUpdate.Name)
                    Exit Sub
                End If
                dgv.Rows(Index).Cells("dgv_stateimage").Value = imgInfo.Images("OkDownloadIcon.png")
                dgv.Rows(Index).Cells("dgv_progress").Value = ProgressImage(100)

                Log("File successful downloaded: " & fiUpdate.Name)
                _NewDownloadedCount += 1

            Catch ex As Exception
                ' The outer handler marks the row and logs the error.
                Throw
            End Try

        Catch ex As Exception
            Try
                dgv.Rows(Index).Cells("dgv_stateimage").Value = imgInfo.Images("ErrorIcon.png")
                Log("Errow while downloading file: " & ex.Message)

            Catch ex2 As Exception

            End Try

        End Try

    End Sub
    ''' <summary>
    ''' Redraws the row's bar for each progress report and pumps messages so it repaints; an index
    ''' no longer in the grid is ignored.
    ''' </summary>
    Private Sub cDownloader_Progress(ByVal Index As Integer, ByVal Url As String, ByVal Value As Single) Handles cDownloader.Progress
        Try


            dgv.Rows(Index).Cells("dgv_progress").Value = ProgressImage(Value)
            Application.DoEvents()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The icon follows the enabled state, which ResetSettings and the filter step change.
    ''' </summary>
    Private Sub chkDownload_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDownload.EnabledChanged
        If chkDownload.Enabled = True Then
            chkDownload.BackgroundImage = imgInfo.Images("DownloadIcon.png")
        Else
            chkDownload.BackgroundImage = imgInfo.Images("DownloadIcon_off.png")
        End If
    End Sub
    ''' <summary>
    ''' The icon follows the enabled state set by Initialize, ResetSettings and DownloadFiles.
    ''' </summary>
    Private Sub btnRestart_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestart.EnabledChanged
        If btnRestart.Enabled = True Then
            btnRestart.BackgroundImage = imgInfo.Images("RestartIcon.png")
        Else
            btnRestart.BackgroundImage = imgInfo.Images("RestartIcon_off.png")
        End If
    End Sub
    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click
        RestartSoftware()
    End Sub
    Private Sub RestartSoftware()

        ' The renamer is looked for first under AppPath, then beside the executable; if neither
        ' exists the user is asked to rename the .new files by hand.
        Dim UpdateFilePath As String = TB.SystemMain.modSystem.AppPath & "FileRenamer.exe"
        Dim UpdateFile As IO.FileInfo = New IO.FileInfo(UpdateFilePath)
        Dim ApplicationFile As IO.FileInfo
        Dim VersionInfo As System.Diagnostics.FileVersionInfo

        Dim FileInfo As IO.FileInfo

        If UpdateFile.Exists = False Then
            UpdateFile = New IO.FileInfo(New IO.FileInfo(Windows.Forms.Application.ExecutablePath).DirectoryName & "\" & "FileRenamer.exe")
        End If

        If UpdateFile.Exists = False Then
            Msg("File renamer not found!" & _
                "Please rename the .new files in the application folder without the .new extension." & vbCrLf & UpdateFile.FullName)
            Exit Sub
        End If

        VersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(UpdateFile.FullName)
        ' The renamer is started only when its version resource names a fixed company.
        If VersionInfo.CompanyName <> "MIVEFEN" Then
            Msg("Bad file" & vbCrLf & UpdateFile.FullName)
            Exit Sub
        End If

        ApplicationFile = New IO.FileInfo(New Uri(System.Reflection.Assembly.GetEntryAssembly.CodeBase).LocalPath)


        ' With chkBeta on, the program to relaunch becomes the beta-marked copy if that file
        ' exists: app.exe becomes app_BETA.exe.
        If chkBeta.Checked = True Then
            FileInfo = New IO.FileInfo(ApplicationFile.FullName.Replace(ApplicationFile.Extension, _BetaWord & ApplicationFile.Extension))
            If FileInfo.Exists Then ApplicationFile = FileInfo
        End If

        ' The renamer gets its own folder, autorun=1 and autoclose=1, the program to run
        ' afterwards, mask1 "*.new", an empty mask2 and autoexe=0, each path in double quotes.
        Dim args As String = "folder=" & """" & UpdateFile.DirectoryName & """" & " autorun=1 autoclose=1 run=" & _
            """" & ApplicationFile.FullName & """" & " mask1=" & """*.new" & """" & " mask2=" & """""" & " autoexe=0"

        Try
            System.Diagnostics.Process.Start(UpdateFile.FullName, args)
            ' OnRestartRequest is raised only after the renamer has started, so the host can
            ' close; a failed start is ignored and nothing is raised.
            RaiseEvent OnRestartRequest()

        Catch ex As Exception

        End Try

    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Initialize runs from the constructor, so the window is created and configured as soon as the
    ''' form is built.
    ''' </summary>
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Initialize()
    End Sub

    Private Sub chkBeta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeta.CheckedChanged
        If chkBeta.Checked = True Then
            ' Answering No unticks the box again, which re-enters this handler with Checked False
            ' and does nothing.
            Select Case MsgBox("By checking this beta-option you recognize that this versions can be buggy and it is possible to destroy your data!" & vbCrLf & "Accept?", MsgBoxStyle.YesNo)
                Case MsgBoxResult.No
                    chkBeta.Checked = False
                    Exit Sub
            End Select


            Dim fiClick As IO.FileInfo
            fiClick = New IO.FileInfo(Windows.Forms.Application.ExecutablePath)
            ' A desktop shortcut is made for the beta-marked name of the running executable, so
            ' app.exe gives app_BETA.exe.
            fiClick = New IO.FileInfo(fiClick.FullName.Substring(0, fiClick.FullName.Length - fiClick.Extension.Length) & _BetaWord & fiClick.Extension)
            TB.FileSystem.modFileSystem.CreateShortCutFile(fiClick, Nothing, CyreRel.TB.FileSystem.modFileSystem.ShortCutEnum.Desktop)
        End If
    End Sub

    Private Sub TimerMakeVisibleAtStartUp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMakeVisibleAtStartUp.Tick
        ' Runs once after Initialize: the timer disables itself, then the taskbar entry and full
        ' opacity hidden during start-up are restored.
        Me.TimerMakeVisibleAtStartUp.Enabled = False
        Me.ShowInTaskbar = True
        Me.Opacity = 1
        ' Under Mono, ShowInTaskbar recreates the window and shows it even while the form is hidden.
        If Not Me.Visible Then Me.Visible = True : Me.Visible = False
    End Sub
End Class
