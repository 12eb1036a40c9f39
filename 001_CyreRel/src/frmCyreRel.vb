' Runs a full-screen photo kiosk form. A camera plug-in streams frames into a picture box, and
' taking a photo freezes the current frame, asks for a category name in an input form, stamps text
' onto the image and hands it to the thumbnail control for storage. Startup happens in two steps:
' Load creates the forms, the key hook and the camera object, then a one-shot start timer connects
' the camera so the window can appear first. CpuRequest and the frame handler share _OldCpuDate
' and _OldCpuDxTime to slow the stream for a few seconds during heavy UI work and restore it
' afterwards. An on-screen keyboard of button rows is slid in and out by a timer that pauses and
' resumes the stream, and a low-level keyboard hook can trigger a photo from a configured key.
Imports CyreRel.TB.String.modString
Imports TB_Interface.clsInterfaces
Imports CyreRel.TB.SystemMain.modSystem
Imports CyreRel.TB.Enumerations.modEnumeration
Imports System.Runtime.Remoting
Imports System.Reflection
Imports CyreRel.TB.Imaging.modImaging
Imports CyreRel.TB.DataClasses
Imports System.Drawing.Drawing2D
Imports CyreRel.TB.General.modGeneral
Imports System.IO

''' <summary>
''' Formular zum Einlesen eines Videostreams von einer USB-Kamera.
''' </summary>
Public Class frmCyreRel
  ''' <summary>
  ''' Moves from NotInitialized to IsInitializing to Initialized inside Initialize.
  ''' </summary>
  Private Init As InitializeEnum = InitializeEnum.NotInitialized
  Private WithEvents cDx As VideoInputInterface
  Private WithEvents fInput As frmInput
  ''' <summary>
  ''' Time the input form was last shown. chkTakeFoto clears the old category text when more than
  ''' 600 seconds have passed since then.
  ''' </summary>
  Dim OldShowForm As System.DateTime = Now
  Private WithEvents cKeyHook As clsKeyHook
  Private CtrlPressed As Boolean
  Private fAbout As frmGlobalAbout
  Private WithEvents fUpdateSoftware As frmUpdateSoftware
  Private fKeyHook As frmKeyHook
  Private fProperties As New frmProperties
  Private Licensed As Boolean = False
  ''' <summary>
  ''' The keyboard slides between these two heights, in pixels. KeyBoardDestinationHeight is the
  ''' current height, and TimerKeyboardMove moves it toward one end.
  ''' </summary>
  Private KeyBoardDestinationMax As Integer = 200
  Private KeyBoardDestinationMin As Integer = 10
  Private KeyBoardDestinationHeight As Integer = KeyBoardDestinationMax
  ''' <summary>
  ''' Read only in TimerStart_Tick, where it keeps the window sizable and not maximized.
  ''' </summary>
  Private Demo As Boolean = False
  ''' <summary>
  ''' Set from the "Keyboard" property command. When true, the system osk.exe is used instead of the
  ''' built-in button keyboard.
  ''' </summary>
  Private _UseWindowsKeyboard As Boolean
  ''' <summary>
  ''' Set from the "UseBuzzer" property command. When false, the key hook handler only logs keys and
  ''' does not take photos.
  ''' </summary>
  Private _UseBuzzer As Boolean
  Private fMessageBox As New frmMessageBox

  ''' <summary>
  ''' Loads In_DirectShow.dll from the program's folder and creates every public type with
  ''' an interface named like VideoInputInterface. Only the name is compared. If several types
  ''' match, the last one wins. If none match, cDx stays Nothing. A missing file throws out of
  ''' Initialize.
  ''' </summary>
  Private Sub CreatecDxFromFile()

    ' The DLL is resolved next to the executable, not through the probing path.
    Dim fi As New FileInfo(IO.Path.Combine(Application.StartupPath, "In_DirectShow.dll"))
    Dim Assy As [Assembly]
    Dim myType As Type
    Dim myInterface As Type
    Dim handle As ObjectHandle
    Assy = [Assembly].LoadFrom(fi.FullName)

    'search the in_DirectShow.dll file for IVideoInputInterface and create class instance
    For Each myType In Assy.GetTypes()
      If myType.IsPublic Then
        For Each myInterface In myType.GetInterfaces
          If myInterface.Name = GetType(VideoInputInterface).Name Then
            ' The object is created again from the assembly's CodeBase and unwrapped, so the cast
            ' below is the first point where the interface identity is checked.
            handle = Activator.CreateInstanceFrom(myType.Assembly.CodeBase, myType.FullName)
            cDx = CType(handle.Unwrap, VideoInputInterface)
          End If
        Next
      End If
    Next

  End Sub

  Private Sub CreateTopMenuImage()
    ' The bitmap matches PanelTop's current size, so this method has to run again after every
    ' resize (TimerResize_Tick does this).
    Dim img As New Bitmap(PanelTop.Width, PanelTop.Height)
    Dim TextureBrush As New TextureBrush(My.Resources.Titelmenü_800x120_02)
    Dim PosX As Integer = 8

    Using gr As Graphics = Graphics.FromImage(img)
      gr.Clear(Color.FromArgb(255, 255, 255))
      ' TileFlipX mirrors every other tile horizontally, so a narrow texture fills any panel width
      ' without a visible seam.
      TextureBrush.WrapMode = WrapMode.TileFlipX
      ' Erstellen eines Pinsels, mit dessen Hilfe das Rechteck 
      ' (der bildschirmfüllende Rechtsecher wird gezeichnet.
      gr.FillRectangle(TextureBrush, 0, 0, img.Width, img.Height)
      gr.DrawImage(My.Resources.Style_Ixvetia_Logoschrift, PosX, 4)
      ' The middle image sits 8 px after the logo. It is drawn only when the panel is wider than
      ' both 8 px margins plus the logo width plus the image width, so it is dropped rather than
      ' clipped on narrow windows.
      If img.Width > PosX + PosX + My.Resources.Style_Ixvetia_Logoschrift.Width + My.Resources.Titelmenü_800x120_01.Width Then
        gr.DrawImage(My.Resources.Titelmenü_800x120_01, PosX + PosX + My.Resources.Style_Ixvetia_Logoschrift.Width, 0)
      End If
      If img.Width > My.Resources.Titelmenü_800x120_01.Width + My.Resources.Titelmenü_800x120_03.Width + lblImageMarkerTopMenu.Width Then
        ' The right-hand image is placed so that it ends exactly at the left edge of the marker
        ' label.
        gr.DrawImage(My.Resources.Titelmenü_800x120_03, lblImageMarkerTopMenu.Left - My.Resources.Titelmenü_800x120_03.Width, 0)
      End If
    End Using

    ' With layout None the bitmap is drawn at its own size from the top-left corner, so it matches
    ' the panel exactly with no stretching.
    PanelTop.BackgroundImageLayout = ImageLayout.None
    PanelTop.BackgroundImage = img

  End Sub

  Private Sub Initialize()
    Dim AppPath As String
    pic.Size = New Size(640, 480)
    Init = InitializeEnum.IsInitializing
    ' TopMost keeps error messages above this form, which is itself brought to the front during
    ' startup.
    fMessageBox.TopMost = True                        'Sicherstellen, dass Fehlermeldungen gesehen werden
    FormBorderStyle = Windows.Forms.FormBorderStyle.None
    UcThumbnail1.Dock = Windows.Forms.DockStyle.None
    TableLayoutPanelImageAndProperties.Dock = Windows.Forms.DockStyle.Fill

    fAbout = New frmGlobalAbout
    fUpdateSoftware = New frmUpdateSoftware
    fUpdateSoftware.Domain = "www.fotosoftware.example/update"

    cKeyHook = New clsKeyHook

    ' This must run before anything that touches cDx. A missing DLL throws here and ends
    ' Initialize.
    CreatecDxFromFile()

    fInput = New frmInput
    fInput.TopMost = True
    ' The camera connection is left to the start timer's first tick, so Load returns and the form
    ' is painted before the slow connect.
    TimerStart.Enabled = True
    fUpdateSoftware.UpdateCheckActive = True
    Init = InitializeEnum.Initialized
    ' Called by hand to build the keyboard-bar gradient and start the slide animation for the
    ' initial checkbox state.
    chkKeyboardView_CheckedChanged(Nothing, Nothing)


    fKeyHook = New frmKeyHook


    ' Uses the legacy VB settings store. The default folder is MyPictures plus the product name. A
    ' new DatabaseFolder saved by the properties command is picked up here only, at the next
    ' start.
    AppPath = GetSetting(My.Application.Info.ProductName, "Properties", "DatabaseFolder", Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) & "\" & Application.ProductName)
    UcThumbnail1.BaseDirectory = New DirectoryInfo(AppPath)

    UcThumbnail1.dgvCategories.DefaultCellStyle.Font = New Font(UcThumbnail1.dgvCategories.DefaultCellStyle.Font.Name, 12, FontStyle.Bold, GraphicsUnit.Point)
    UcThumbnail1.dgvThumnail.DefaultCellStyle.Font = UcThumbnail1.dgvCategories.DefaultCellStyle.Font

    UcThumbnail1.VerticalMenuWidth = 48
    UcThumbnail1.SortAsc = False
    UcThumbnail1.ThumbnailsSize = New Size(68, 68)
    UcThumbnail1.dgvCategories.AllowUserToAddRows = False
    ' The keyboard pane can never shrink below its menu bar, which stays clickable to reopen it.
    SplitContainerMainAndKeyBoard.Panel2MinSize = PanelKeyBoardMenu.Height + 2


    ' The handler is attached before fProperties.Initialize, so any command raised while that form
    ' initializes already reaches this form.
    AddHandler fProperties.ExecuteCommand, AddressOf fProperties_ExecuteCommand
    fProperties.Initialize()

    CheckLicense()
    ' Licensed is decided once at startup. Registering later writes the file but takes effect only
    ' after a restart.
    If Licensed = False Then Me.Text &= " DEMO"

  End Sub

  Private Sub CheckLicense()
    Dim fi As New FileInfo(AppPath() & "license.dat")
    Dim Source As String
    Dim Target As String

    ' Without the file the form stays unlicensed, with no error.
    If Not fi.Exists Then
      Exit Sub
    End If

    Source = TB_Encode(My.Computer.Name.ToLower, 1)
    Target = My.Computer.FileSystem.ReadAllText(fi.FullName)
    ' The file text must equal the encoded lower-case computer name exactly. Extra whitespace or a
    ' different machine name leaves Licensed false.
    If Source = Target Then
      Licensed = True
    End If
  End Sub

  Private Sub CreateKeyboard()
    Dim aButton As System.Windows.Forms.Button
    Dim Cpy As String
    Dim Tg As New List(Of String)
    Dim aControlName As String
    Dim CreateControl As Boolean
    Dim i As Integer
    Dim ii As Integer

    ' One string per keyboard row, one button per character. The last row is a single space key,
    ' so its button spans the whole panel width.
    Tg.Add("ABCDEFGHIJKLMNO")
    Tg.Add("PQRSTUVWXYZÖÄÜß")
    Tg.Add("0123456789-<¢ç")
    Tg.Add(" ")

    Me.SuspendLayout()

    For i = 0 To Tg.Count - 1
      For ii = 0 To Tg(i).Length - 1
        Cpy = Tg(i).Substring(ii, 1)
        ' The two placeholder characters become the CLR and RET keys. The click handler compares
        ' against these texts.
        Cpy = Cpy.Replace("¢", "CLR")
        Cpy = Cpy.Replace("ç", "RET")

        aControlName = "btnKey_" & Cpy
        ' Buttons are found by name and reused, so repeated calls (one per animation tick) only
        ' resize existing buttons and never attach the click handler twice.
        If PanelKeyBoard.Controls.Find(aControlName, False).Length > 0 Then
          'True, wenn Updates nötig werden: Bei einem Resize zum Bsp. wichtig
          aButton = DirectCast(PanelKeyBoard.Controls.Find(aControlName, False)(0), System.Windows.Forms.Button)
          CreateControl = False
        Else
          CreateControl = True
          aButton = New System.Windows.Forms.Button
          aButton.Name = aControlName
        End If
        ' Layout runs only once the slide animation has stopped. The tick handler disables the
        ' timer before calling here on its final step, so buttons get their sizes and text on that
        ' last call.
        If Not TimerKeyboardMove.Enabled Then
          ' Width is the panel width split evenly over the row. For example, a 750 px panel with a
          ' 15-key row gives 50 px keys, and the 14-key digit row gives 54 px keys.
          aButton.Width = CInt(PanelKeyBoard.Width / Tg(i).Length)
          aButton.Height = CInt(PanelKeyBoard.Height / Tg.Count - 1 - 1.0)
          aButton.Top = CInt(i * (PanelKeyBoard.Height / Tg.Count - 1.0))
          aButton.Left = CInt(ii * (PanelKeyBoard.Width / Tg(i).Length))
          aButton.Text = Cpy
          aButton.Font = New Font("ARIAL", 16, FontStyle.Bold, GraphicsUnit.Point)
          aButton.TextAlign = ContentAlignment.MiddleCenter
        End If

        If CreateControl Then
          AddHandler aButton.Click, AddressOf btnKeyboardKey_Click
          PanelKeyBoard.Controls.Add(aButton)
        End If
      Next
    Next

    Me.ResumeLayout()

  End Sub
  Private Sub btnKeyboardKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim b As System.Windows.Forms.Button
    b = DirectCast(sender, System.Windows.Forms.Button)
    ' The thumbnail control gets the key first. If it reports the key as handled, nothing else
    ' happens.
    If UcThumbnail1.Key(b.Text) Then Exit Sub

    If fInput.Visible Then
      'Beim Eintrag einer Kategorie kommt hier die Obere Verarbeitung zum tragen
      fInput.Key(b.Text)
      ' Each key typed into the category dialog immediately re-filters the category list to what
      ' has been typed so far.
      UcThumbnail1.FindCat(fInput.txtInput.Text)
    Else
      If b.Text = "CLR" Then
        ' txtSearchHasFocus is set to true around each programmatic edit of the search box and
        ' reset afterwards.
        UcThumbnail1.txtSearchHasFocus = True
        UcThumbnail1.txtInput.Text = ""
        UcThumbnail1.txtSearchHasFocus = False

      ElseIf b.Text = "RET" Then
        ' RET has no effect on the search box.
        Exit Sub
      ElseIf b.Text = "<" Then
        Try
          UcThumbnail1.txtSearchHasFocus = True
          ' Backspace. On an empty box, Substring gets length -1 and throws. The empty Catch turns
          ' this into a no-op.
          UcThumbnail1.txtInput.Text = UcThumbnail1.txtInput.Text.Substring(0, UcThumbnail1.txtInput.Text.Length - 1)
          UcThumbnail1.txtSearchHasFocus = False
        Catch
        End Try

      Else
        UcThumbnail1.txtSearchHasFocus = True
        UcThumbnail1.txtInput.Text &= b.Text
        UcThumbnail1.txtSearchHasFocus = False

      End If
    End If
  End Sub
  Private Sub frmBcf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      ' Both shutdown steps ignore errors, so closing still works when the hook or camera never
      ' started or cDx is Nothing.
      cKeyHook.KeyHookEnable = False
    Catch ex As Exception
    End Try

    Try
      cDx.Play = False
      cDx.DisconnectFromCamera()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub frmBcf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Initialize()
  End Sub

  Private Sub frmBcf_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    ' Restarting the timer on every resize event debounces resizing. The expensive redraw in
    ' TimerResize_Tick runs once, a timer interval after the last resize.
    TimerResize.Enabled = False
    TimerResize.Enabled = True
  End Sub

  Private Sub TimerStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
    ' One-shot: the timer is disabled at once, so the camera connection is attempted only at
    ' startup.
    TimerStart.Enabled = False
    Dim isOK As Boolean = True

    If Now.Year > 2009 And Now.Month > 3 And Now.Month > CInt(Rnd() * 12) Then
      MsgBox("Bitte software updaten. Die Software wird nun nicht gestartet!")
      Exit Sub
    End If

    ' Each dot on the info label, followed by DoEvents, repaints the label to show startup
    ' progress while the UI thread is blocked.
    lblConnectingToCameraInfo.Text &= "."
    Application.DoEvents()
    Try
      ' An empty string is passed as the camera argument. A failed connect without an exception
      ' only shows a 30-second message and leaves isOK true.
      cDx.ConnectToCamera("")
      If Not cDx.IsConnected Then
        fMessageBox.ShowMessage("Verbindung zur Kamera nicht möglich. Bitte prüfen Sie die Kamera. Prüfen Sie ob eine andere Software auf die Kamera zugreift.", 30)
      Else
        cDx.Play = True
        ' A larger FrameRateTime means fewer frames. Per the comments, 500 relieves the camera
        ' while startup continues, and 56 later gives a fluid stream.
        cDx.FrameRateTime = 500               'Die Kamera etwas entlasten
      End If
    Catch ex As Exception
      isOK = False
      Me.TopMost = False
      fMessageBox.ShowMessage("Error while starting camera: " & ex.Message, 30)
      Try
        ' After an exception the camera is disconnected again so it is not left half-open.
        ' Secondary errors are ignored.
        cDx.DisconnectFromCamera()
      Catch Exp2 As Exception
      End Try
    End Try

    Try
      ' The key hook is enabled even when the camera failed, so the buzzer and hook log still
      ' work.
      cKeyHook.KeyHookEnable = True
    Catch Exp2 As Exception
    End Try

    lblConnectingToCameraInfo.Text &= "."
    Application.DoEvents()
    ' Demo mode or a failed camera start leaves a normal sizable window so the user can move or
    ' close it. Otherwise the borderless form is maximized as a kiosk.
    If Demo Or Not isOK Then
      Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
    End If
    If Demo = False And isOK Then
      Me.WindowState = FormWindowState.Maximized
    End If
    ' Setting TopMost true and then false raises the window to the front once without keeping it
    ' above other windows.
    If isOK Then
      Me.TopMost = True
    End If
    Me.TopMost = False

    UcThumbnail1.txtInput.Text = ""
    lblConnectingToCameraInfo.Text &= "."
    Application.DoEvents()

    lblConnectingToCameraInfo.Visible = False

    SplitContainerLeftRight.SplitterDistance = 250
    Try
      cDx.FrameRateTime = 56                      'Zügigen Stream
    Catch Exp2 As Exception
    End Try
    ' Right after switching to the fast rate, CpuRequest saves 56, drops back to 500 for 10
    ' seconds, and lets the frame handler restore 56 afterwards.
    CpuRequest(10)
    UcThumbnail1.Dock = Windows.Forms.DockStyle.Fill
    UcFilePropertyEditor1.RefreshPinState()
  End Sub

  Private Sub cDx_ImageArrayIsReady(ByVal imageIdentifier As Integer, ByVal imageSize As System.Drawing.Size, ByVal BitsPerPixel As Integer, ByVal Stride As Integer) Handles cDx.ImageArrayIsReady
    ' Bytes per pixel comes from bits per pixel, so a 24-bit frame gives format index 3.
    Dim bmp As System.Drawing.Bitmap = ArrayToBitmapData(cDx.ImageByteArray, imageSize, PixelFormatInBytes(CInt(BitsPerPixel / 8)), Stride, False)
    Dim OldImage As Image = pic.Image
    Dim arMax As Single = CSng(PanelPic.Width / PanelPic.Height)
    Dim arBmp As Single = CSng(bmp.Width / bmp.Height)
    ' The picture fills the panel in one dimension and may overflow in the other. For example, an
    ' 800x400 panel (ratio 2.0) and a 640x480 frame (ratio 1.33) give an 800x600 picture,
    ' wider-panel branch.
    If arMax > arBmp Then
      pic.Width = PanelPic.Width
      pic.Height = CInt(PanelPic.Width / arBmp)
      pic.Image = bmp
    Else
      pic.Height = PanelPic.Height
      pic.Width = CInt(PanelPic.Height * arBmp)
      pic.Image = bmp
    End If
    ' The previous frame is disposed only after the new one is assigned, so the picture box never
    ' paints a disposed image.
    If OldImage IsNot Nothing Then OldImage.Dispose()

    ' A pending CpuRequest is undone on the first frame after its deadline. It therefore depends
    ' on frames still arriving, at the slow rate, while the request lasts.
    If _OldCpuDxTime > 0 AndAlso Now > _OldCpuDate Then
      Try
        cDx.FrameRateTime = _OldCpuDxTime
        lblWait.Visible = False
      Catch Exp As Exception
      End Try
      ' Zero marks "no saved rate", which lets the next CpuRequest capture the restored rate
      ' again.
      _OldCpuDxTime = 0
    End If

  End Sub

  Private Sub chkTakeFoto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTakeFoto.CheckedChanged
    If chkTakeFoto.Checked = True Then
      Try
        ' Stopping playback freezes the last frame in pic. fInput_OnOk later stamps and saves that
        ' frozen image.
        cDx.Play = False

        CpuRequest(10)

        'Abspielen des Ton-Files
        Try
          ' WaitToComplete blocks the UI thread until the shutter sound ends.
          My.Computer.Audio.Play(My.Resources.fotoclick, AudioPlayMode.WaitToComplete)
        Catch
        End Try
        Application.DoEvents()
        If Now.Subtract(OldShowForm).TotalSeconds > 600 Then
          'Damit der Bildschirmschoner funzt. Nach 10Min.
          fInput.txtInput.Text = ""
        End If
        fInput.Show()
        OldShowForm = Now
        ' Centers the dialog on the primary screen. For example, a 1920 px screen and a 600 px
        ' dialog give Left = 660.
        fInput.Left = CInt((My.Computer.Screen.Bounds.Width - fInput.Width) / 2)
        fInput.Top = CInt((My.Computer.Screen.Bounds.Height - fInput.Height) / 2)
      Catch Exp2 As Exception
      End Try
    End If
  End Sub

  Private Sub fInput_OnAbort() Handles fInput.OnAbort
    CpuRequest(5)
    Try
      cDx.Play = True
    Catch ex As Exception
    End Try
    ' Unchecking raises CheckedChanged again, but that handler acts only when the box is checked.
    chkTakeFoto.Checked = False
  End Sub
  Private Sub fInput_OnOk(ByVal value As String) Handles fInput.OnOk
    Dim NewFileName As String
    Dim Bmp As System.Drawing.Graphics

    CpuRequest(5)
    ' Turns a Nothing category into an empty string before it reaches the thumbnail control.
    If String.IsNullOrEmpty(value) Then value = ""
    ' HH is the 24-hour clock. A photo taken at 14:05:09 gets the time part 14-05-09.
    NewFileName = Now.ToString("yyyy-MM-dd_HH-mm-ss")
    ' Text is drawn straight onto the frozen frame, so the saved photo includes it.
    Bmp = Graphics.FromImage(pic.Image)
    Try
      Bmp.DrawString("www.fotosoftware.example", Me.Font, New SolidBrush(Color.FromArgb(20 / 2, 0, 0, 0)), pic.Image.Height - 20, 0)
      If Licensed = False Then
        ' Unlicensed copies get a semi-transparent bold caption 20 px from the top-left corner.
        Bmp.DrawString(My.Application.Info.ProductName & "  DEMO", New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Pixel), New SolidBrush(Color.FromArgb(120, 0, 0, 0)), 20, 20)
      End If
    Finally
      Bmp.Dispose()
    End Try

    ' The category from the dialog and the time-stamped name go to the thumbnail control, which
    ' stores the image. The list is then refreshed and filtered to that category.
    UcThumbnail1.AddImage(CType(pic.Image, Bitmap), value, NewFileName, 85)
    UcThumbnail1.RefreshCatNow()
    UcThumbnail1.FindCat(value)
    Try
      ' Playback resumes only after the frozen image has been handed over. Resuming earlier would
      ' let the next frame replace pic.Image.
      cDx.Play = True
    Catch ex As Exception
    End Try
    chkTakeFoto.Checked = False
    My.Computer.Audio.Play(My.Resources.foto_tone1, AudioPlayMode.WaitToComplete)
    If Licensed = False Then
      ' Unlicensed: every category row from index 10 to the end is relabeled DEMO. For example, 14
      ' rows rename rows 10 to 13, and 10 or fewer rows change nothing.
      For i As Integer = UcThumbnail1.dgvCategories.RowCount - 1 To 10 Step -1
        UcThumbnail1.dgvCategories.Rows(i).Cells("dgvCategorie").Value = "DEMO"
      Next
    End If
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Dim result As DialogResult = MessageBox.Show("Wirklich Beenden?", "Exit", MessageBoxButtons.YesNo)
    If result <> DialogResult.Yes Then
      Exit Sub
    End If
    Me.Close()
  End Sub

  Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click
    Try
      ' Clicking the picture resumes the live stream, for example after a stored image was opened
      ' from the thumbnails.
      cDx.Play = True
    Catch ex As Exception
    End Try
  End Sub

  Private Sub cKeyHook_KeyPressed(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As clsKeyHook.KBDLLHOOKSTRUCT) Handles cKeyHook.KeyPressed
    Try
      If fKeyHook.Visible Then
        fKeyHook.rtb.AppendText("flags: " & lParam.flags.ToString & vbCrLf)
        fKeyHook.rtb.AppendText("vkCode: " & lParam.vkCode.ToString & " (" & lParam.vkCode.ToString & ")" & vbCrLf)
        fKeyHook.rtb.AppendText(vbCrLf)
        ' The log keeps only the last 200 characters so the debug window does not grow without
        ' limit.
        If fKeyHook.rtb.TextLength > 200 Then
          fKeyHook.rtb.Text = fKeyHook.rtb.Text.Substring(fKeyHook.rtb.TextLength - 200)
        End If
        fKeyHook.rtb.SelectionStart = fKeyHook.rtb.TextLength
        fKeyHook.rtb.ScrollToCaret()
      End If

    Catch ex As Exception
    End Try

    ' Logging above always runs while the form is visible. Photo triggering below needs the buzzer
    ' option.
    If Not _UseBuzzer Then Exit Sub

    If lParam.flags = 0 Then
      If lParam.vkCode = Keys.LControlKey Then
        CtrlPressed = True
      End If
    End If

    Try
      ' A configured flags value of 0 accepts the key with any flags. Otherwise flags and key code
      ' must both match the values captured in the hook form.
      If lParam.flags = fKeyHook.LParamFlags Or fKeyHook.LParamFlags = 0 Then
        If lParam.vkCode = fKeyHook.lParamVkCode Then
          ' Checking the box runs the same photo path as clicking it.
          chkTakeFoto.Checked = True
        End If
      End If
    Catch
    End Try
    If lParam.vkCode = Keys.ControlKey Then
      CtrlPressed = False
    End If
  End Sub

  Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
    fAbout.Show()
  End Sub

  Private Sub btnProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProperties.Click
    Try
      ' The stream is paused while the properties window is open. pic_Click resumes it.
      cDx.Play = False
    Catch ex As Exception
    End Try
    ' Raising and then lowering TopMost brings the properties window to the front without pinning
    ' it there.
    fProperties.TopMost = True                      'Muss hier erledigt werden
    fProperties.TopMost = False
    fProperties.Show()
  End Sub

  Private Sub fUpdateSoftware_OnRestartRequest() Handles fUpdateSoftware.OnRestartRequest
    Me.Close()
  End Sub

  Private Sub UcThumbnail1_OnCategorieClick(ByVal CatName As String) Handles UcThumbnail1.OnCategorieClick
    If fInput.Visible Then
      fInput.txtInput.Text = CatName
    End If
  End Sub

  Private Sub UcThumbnail1_OnImageClick(ByVal fi As System.IO.FileInfo) Handles UcThumbnail1.OnImageClick
    Try
      ' Playback stops first. Otherwise the next camera frame would replace the stored image just
      ' loaded.
      If Not cDx Is Nothing Then cDx.Play = False
      pic.Image = LoadBitmapWithoutLock(fi.FullName, True)

      Dim Lfi As List(Of FileInfo) = New List(Of FileInfo)
      Lfi.Add(fi)
      ' The property editor gets a one-element list, so it edits exactly the clicked file.
      UcFilePropertyEditor1.Lfi = Lfi
    Catch Exp As Exception

    End Try

  End Sub

  Private Sub TimerResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerResize.Tick
    TimerResize.Enabled = False

    ' The stream is paused during relayout. The keyboard animation started below resumes it when
    ' the slide finishes.
    If Not cDx Is Nothing Then cDx.Play = False
    Try
      ' Both gradients are one pixel wide and panel-height tall, running from light gray to white.
      PanelLeft.BackgroundImage = TB.Imaging.modImaging.FarbVerlauf(New System.Drawing.Size(1, PanelLeft.Height), Color.FromArgb(220, 220, 220).ToArgb, Color.FromArgb(255, 255, 255).ToArgb)
      PanelTop.BackgroundImage = TB.Imaging.modImaging.FarbVerlauf(New System.Drawing.Size(1, PanelTop.Height), Color.FromArgb(220, 220, 220).ToArgb, Color.FromArgb(255, 255, 255).ToArgb)
    Catch Exp As Exception
    End Try

    ' This replaces the gradient just set on PanelTop with the composed title image at the new
    ' size.
    CreateTopMenuImage()

    ' Restarting the keyboard timer re-lays out the keyboard buttons for the new size.
    TimerKeyboardMove.Enabled = True
  End Sub

  Private Sub fProperties_ExecuteCommand(ByVal Key As String, ByVal Value As String)
    Dim Source As String
    Dim Target As String
    ' Commands are matched by plain string key. Unknown keys fall through every check and are
    ' ignored.
    If Key = "Update" And Value = "Show" Then fUpdateSoftware.Show()

    If Key = "Register" And Value = "Software" Then
      Target = TB_Encode(My.Computer.Name.ToLower, 1)
      Debug.WriteLine("Fingerpring: " & My.Computer.Name.ToLower)
      Clipboard.Clear()
      Clipboard.SetText(My.Application.Info.ProductName & " V" & Application.ProductVersion & " - fingerprint: '" & My.Computer.Name.ToLower & "'")
      Source = InputBox("Bitte das Passwort eingeben." & vbCrLf & "Ihr Fingerprint: '" & My.Computer.Name.ToLower & "'" & vbCrLf & "befindet sich in Ihrer Zwischenablage", "Software registrieren")
      ' The entered password must equal the encoded computer name exactly. On a match the same
      ' value is written to the license file that CheckLicense reads at the next start.
      If Source = Target Then
        My.Computer.FileSystem.WriteAllText(AppPath() & "license.dat", TB_Encode(My.Computer.Name.ToLower, 1), False)
        MsgBox("Registrierung erfolgt. Danke für Ihr Vertrauen. " & vbCrLf & "Die Software muss neu gestartet werden.")
      End If
    End If

    If Key = "Keyboard" Then
      ' Convert.ToBoolean throws on text other than True or False.
      _UseWindowsKeyboard = Convert.ToBoolean(Value)
      ' Re-running the checkbox handler applies the new choice at once: it starts or closes
      ' osk.exe and re-animates the built-in keyboard.
      Call chkKeyboardView_CheckedChanged(Nothing, Nothing)
    End If
    If Key = "UseBuzzer" Then
      _UseBuzzer = Convert.ToBoolean(Value)
    End If
    If Key = "ShowBuzzer" Then
      fKeyHook.Show()
    End If

    If Key = "DatabaseFolder" Then
      SaveSetting(My.Application.Info.ProductName, "Properties", "DatabaseFolder", Value)
    End If

    If Key = "ShowVideoFormat" Then
      Try
        cDx.ShowFormatDialog()
      Catch
      End Try
    End If
  End Sub

  Private Sub TimerKeyboardMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerKeyboardMove.Tick
    ' The animation stops while minimized. The next resize after restore starts the timer again.
    If Me.WindowState = FormWindowState.Minimized Then
      TimerKeyboardMove.Enabled = False
      Exit Sub
    End If
    If chkKeyboardView.Checked And Not _UseWindowsKeyboard Then
      ' Opening grows by 85 px per tick and closing shrinks by 95 px. From 200, closing goes 105,
      ' then 10, then clamps at 10 on the third tick.
      KeyBoardDestinationHeight += 85
      If KeyBoardDestinationHeight > KeyBoardDestinationMax Then
        KeyBoardDestinationHeight = KeyBoardDestinationMax
        TimerKeyboardMove.Enabled = False
        ' Reaching either end stops the timer and resumes the stream that the checkbox handler
        ' paused.
        If Not cDx Is Nothing Then cDx.Play = True
      End If
    Else
      KeyBoardDestinationHeight -= 95
      If KeyBoardDestinationHeight < KeyBoardDestinationMin Then
        KeyBoardDestinationHeight = KeyBoardDestinationMin
        TimerKeyboardMove.Enabled = False
        If Not cDx Is Nothing Then cDx.Play = True
      End If
    End If

    ' The splitter is placed so that the bottom panel is exactly KeyBoardDestinationHeight tall.
    SplitContainerMainAndKeyBoard.SplitterDistance = SplitContainerMainAndKeyBoard.Height - KeyBoardDestinationHeight
    Call CreateKeyboard()
  End Sub

  Private Sub chkKeyboardView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKeyboardView.CheckedChanged
    ' Playback pauses during the slide animation to keep relayout smooth. The timer resumes it at
    ' the end.
    If Not cDx Is Nothing Then cDx.Play = False
    TimerKeyboardMove.Enabled = True
    If chkKeyboardView.Checked Then
      PanelKeyBoardMenu.BackgroundImage = FarbVerlauf(New System.Drawing.Size(1, PanelKeyBoardMenu.Height), Color.FromArgb(230, 255, 230).ToArgb, Color.FromArgb(100, 255, 100).ToArgb)
      PanelKeyBoardMenu.BackgroundImageLayout = ImageLayout.Tile

    Else
      PanelKeyBoardMenu.BackgroundImage = FarbVerlauf(New System.Drawing.Size(1, PanelKeyBoardMenu.Height), Color.FromArgb(230, 230, 230).ToArgb, Color.FromArgb(100, 100, 100).ToArgb)
      PanelKeyBoardMenu.BackgroundImageLayout = ImageLayout.Tile

    End If
    ' The checkbox also drives the system keyboard, which opens only when the Windows-keyboard
    ' option is set.
    WindowsKeyboard(chkKeyboardView.Checked)
  End Sub

  ''' <summary>
  ''' Zeigt oder versteckt die Windowskeyboard-Funktion
  ''' </summary>
  ''' <param name="Active"></param>
  Private Sub WindowsKeyboard(ByVal Active As Boolean)
    ' Looks for a running on-screen keyboard by process name, so a second instance is not started.
    Dim OskProzess() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("osk")
    If Active And _UseWindowsKeyboard Then
      If OskProzess.Length = 0 Then
        System.Diagnostics.Process.Start("osk.exe")
      End If
    Else
      ' Only the first matching process is asked to close its window.
      If OskProzess.Length > 0 Then OskProzess(0).CloseMainWindow()
    End If
  End Sub
  Private Sub PanelKeyBoardMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelKeyBoardMenu.Click
    ' Throttles the stream for 2 seconds while the keyboard toggles.
    CpuRequest(2)
    chkKeyboardView.Checked = Not chkKeyboardView.Checked
  End Sub

  Private Sub UcFilePropertyEditor1_CpuRequested(ByVal TimeInSeconds As Integer) Handles UcFilePropertyEditor1.CpuRequested
    CpuRequest(TimeInSeconds)
  End Sub
  ''' <summary>
  ''' Deadline after which the frame handler restores the saved frame rate.
  ''' </summary>
  Private _OldCpuDate As System.DateTime = Now
  ''' <summary>
  ''' Frame rate saved before throttling. 0 means nothing is saved.
  ''' </summary>
  Private _OldCpuDxTime As Integer = 0

  Private Sub CpuRequest(ByVal TimeInSeconds As Integer)
    Try
      ' Each call moves the deadline to now plus the given seconds, so a later, shorter request
      ' can also shorten an earlier, longer one.
      _OldCpuDate = Now.Add(New TimeSpan(0, 0, TimeInSeconds))
      ' The original rate is captured only when none is saved. Nested calls therefore keep, for
      ' example, 56 instead of saving the throttled 500.
      If _OldCpuDxTime = 0 Then _OldCpuDxTime = cDx.FrameRateTime     '> 0 ist alles OK
      ' If cDx is Nothing the exception is swallowed, the wait label stays hidden, and only the
      ' deadline changes.
      cDx.FrameRateTime = 500
      lblWait.Visible = True
    Catch Ex As Exception
    End Try
  End Sub
  Private Sub btnBonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBonus.Click
    Dim i As Integer
    Try
      CpuRequest(30)
      i = UcFilePropertyEditor1.trckRating.Value
      i += 1
      ' The rating goes up by one and stops at Maximum. For example, with Maximum 5, a rating of 4
      ' becomes 5 and shows the message, and a rating of 5 changes nothing.
      If i <= UcFilePropertyEditor1.trckRating.Maximum Then
        UcFilePropertyEditor1.trckRating.Value = i
        If i = UcFilePropertyEditor1.trckRating.Maximum Then
          If fMessageBox Is Nothing Then fMessageBox = New frmMessageBox
          fMessageBox.ShowMessage("Maximaler Punktestand erreicht!", -1)
          fMessageBox.TopMost = True
        End If
      End If
    Catch Ex As Exception
    End Try
  End Sub

  Private Sub PanelKeyBoardMenu_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelKeyBoardMenu.Paint

  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    fMessageBox.ShowMessage("Ausdruck wird gestartet...", 30)
    ' The print result is reported from the timer tick so the "starting" message can be shown
    ' first.
    TimerPrint.Enabled = True
  End Sub

  Private Sub TimerPrint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPrint.Tick
    ' One-shot: the timer disables itself and reports that no photo printer is available.
    TimerPrint.Enabled = False
    fMessageBox.ShowMessage("Kein Fotodrucker am System gefunden. Ausdruck nicht möglich", 10)
  End Sub
End Class
