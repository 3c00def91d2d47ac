' Stops recordings, handles the keyboard shortcuts, toggles the toolbar, lays out the form at
' startup, switches capture resolution and frame rate, sets the video sizing mode, and saves and
' loads settings under the current user's registry key. Settings move between the registry and
' shared form fields through RegistryLoad and RegistryMake, and MainForm_Leave calls RegistryMake
' before the application exits. The Resolution flag links the parts: ResolutionSXGA and
' ResolutionVGA set it, and RecordStop reads it to restore 15 or 30 frames per second. F1 to F4
' store a number in WindowRatio and call ViewMode, and the same field is written to and read from
' the registry. Startup work is moved from Load onto a one-shot timer.
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Timers
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Ends a recording and returns the form to its idle state: stops the capture control, resets
    ''' the elapsed-time counters and timer, restores the frame rate for the current resolution, and
    ''' writes the capture status. If any step inside the Try throws, the method leaves at once.
    ''' MJPEGHigh, stopping RecordingTimer and hiding PlRecording then do not run.
    ''' </summary>
    Sub RecordStop()
        Try
            AxltmmCaptureCtrl1.StopCapture()
            ' USBRecStop is called only when HideOSD and CaptureStatus are both True. Otherwise
            ' only the capture control is stopped.
            If (HideOSD = True) And (CaptureStatus = True) Then
                USBRecStop()
            End If

            g_Recording = False
            Call CaptureStopButton()

            lbStatusStrip.ForeColor = Color.Black
            MiniControl.lbStatusStrip.ForeColor = Color.Black

            ' Resolution True is the SXGA input, which ResolutionSXGA pairs with 15 fps, so
            ' stopping falls back to 15 there and to 30 otherwise.
            If Resolution = True Then
                Call FifteenDisplay()
            Else
                Call ThirtyDisplay()
            End If

            RecordTimer.Enabled = False

            ' All four counters are zeroed together so the next recording's elapsed time starts
            ' from 00:00:00.
            Time = 0
            Timehour = 0
            Timemin = 0
            Timesec = 0

            WriteCaptureStatus(True)
            QuicksaveKey = False

        Catch ex As Exception
            Exit Sub
        End Try

        MJPEGHigh()

        RecordingTimer.Enabled = False
        PlRecording.Hide()
        Button1.Focus()

    End Sub


    ''' <summary>
    ''' Shows or hides the toolbar panel and flips PanelIndex. It does nothing while g_FullMode is
    ''' True, so toggling has no effect in full-screen mode. MenuPanel's check mark follows
    ''' PanelIndex in both branches.
    ''' </summary>
    Public Sub ToolbarOnOff()

        If g_FullMode = False Then

            If PanelIndex = True Then

                RadPanel1.Hide()
                RadPanel1.Dock = DockStyle.None
                ' Passing through None before Fill makes the Dock value actually change, so the
                ' capture control is laid out again against the panel's new visibility and
                ' docking.
                AxltmmCaptureCtrl1.Dock = DockStyle.None
                AxltmmCaptureCtrl1.Dock = DockStyle.Fill
                MenuPanel.Checked = False

                PanelIndex = False
                MenuPanel.Checked = False

            Else

                MenuPanel.Checked = True
                RadPanel1.Dock = DockStyle.Top
                AxltmmCaptureCtrl1.Dock = DockStyle.None

                AxltmmCaptureCtrl1.Dock = DockStyle.Fill

                RadPanel1.Show()

                MenuPanel.Checked = True

                PanelIndex = True

            End If


        End If

    End Sub

    ''' <summary>
    ''' Maps function keys to actions. F1 to F4 set WindowRatio to 1 to 4 and call ViewMode. F5 to
    ''' F10 go to full screen, quick save, still image, record, stop, and the toolbar toggle. F11
    ''' copies one still frame to the clipboard. Escape leaves full screen. Each key is tested
    ''' separately, so one keystroke triggers only its own branch.
    ''' </summary>
    Public Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            WindowRatio = 1
            Call ViewMode()
        End If

        If e.KeyCode = Keys.F2 Then
            WindowRatio = 2
            Call ViewMode()
        End If

        If e.KeyCode = Keys.F3 Then
            WindowRatio = 3
            Call ViewMode()
        End If

        If e.KeyCode = Keys.F4 Then
            WindowRatio = 4
            Call ViewMode()
        End If

        If e.KeyCode = Keys.F5 Then
            FullScreen()
        End If

        If e.KeyCode = Keys.F6 Then
            QuickSaveFunc()
        End If

        If e.KeyCode = Keys.F7 Then
            StillImage()
        End If

        If e.KeyCode = Keys.F8 Then
            RecordAVI()
        End If

        If e.KeyCode = Keys.F9 Then
            RecordStop()
        End If

        If e.KeyCode = Keys.F10 Then
            Call ToolbarOnOff()
        End If


        ' ClipIndex works as a busy flag for F11. It is cleared during the grab, so a second F11
        ' delivered while Application.DoEvents pumps messages finds it False and is ignored until
        ' the copy finishes.
        If ClipIndex = True Then
            If e.KeyCode = Keys.F11 Then

                Try
                    Dim pic As Image

                    ClipIndex = False

                    ' The control is put into still mode just long enough to take one picture and
                    ' is stopped again right after.
                    AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
                    pic = AxltmmCaptureCtrl1.GetStillPicture(1000)
                    AxltmmCaptureCtrl1.StopCapture()

                    ' Passing True keeps the image on the clipboard after this application exits.
                    Clipboard.SetDataObject(pic, True)
                    Application.DoEvents()
                    ClipIndex = True
                    Exit Sub

                Catch ex As Exception
                    ' A failed grab leaves still mode (a recording goes on) and F11 ready again.
                    If Not g_Recording Then AxltmmCaptureCtrl1.StopCapture()
                    ClipIndex = True
                    MsgBox("클립보드에 저장중에 오류가 발생했습니다:" & vbCrLf & Err.Description)
                End Try
            End If
        End If


        ' Escape also tells MiniControl to return to its normal display, so both windows leave
        ' full screen together.
        If e.KeyCode = Keys.Escape Then
            ' The control timer is switched off before ExitFullScreen runs.
            ControlTimer.Enabled = False
            Call ExitFullScreen()
            MiniControl.MainControlShowNormal()
        End If


    End Sub

    ''' <summary>
    ''' On Leave, the library is released and the settings are saved before the application is asked
    ''' to exit, so the registry holds the current values on the next start.
    ''' </summary>
    Private Sub MainForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave


        etLib2_Release()
        RegistryMake()

        Application.Exit()

    End Sub

    ''' <summary>
    ''' Saves the current settings to the registry. When the key does not exist yet, it is created
    ''' and filled with default text values first. All values are then overwritten with the live
    ''' fields, so the defaults only matter if a later write fails. Value names must match those
    ''' read by RegistryLoad, including the spelling "AuidoDevice".
    ''' </summary>
    Public Sub RegistryMake()

        ' 레지스트리 입력
        Dim objRegistryKey As Microsoft.Win32.RegistryKey

        objRegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TALDANEX_UF10\", True)

        ' A missing key means this is the first save for this user. OpenSubKey returns Nothing in
        ' that case, and CreateSubKey supplies the handle that is closed below.
        If objRegistryKey Is Nothing Then
            objRegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TALDANEX_UF10\")

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CapturePath", "C:\QuavilorTALDANEX\UF10 USB Viewer\AVI")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "AuidoDevice", "True")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "SaveQuality", "48")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "LimitofTime", "144000")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "RecordFrame", "30")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideOSD", "False")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "QuickSave", "C:\QuavilorTALDANEX\UF10 USB Viewer\QuickSave")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Snapshotqual", "15")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "OutputSignal", "False")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "WindowRatio", "2")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftSXGA", "256")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightSXGA", "1024")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftVGA", "140")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightVGA", "500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropMode", "False")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropOption", "1")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userwidth", "3")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userheight", "4")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideTime", "2500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLTime", "3600")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLInterval", "5")
        End If
        objRegistryKey.Close()
        ' These writes use the live fields. RegistryLoad reads each value back through CStr and
        ' then CInt, CLng or CBool, so whatever is stored must convert from its text form.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CapturePath", strFolderPath)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "AuidoDevice", AudioDeviceIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "SaveQuality", MPEGQuality)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "LimitofTime", TimeLimit)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "RecordFrame", FrameRateNumber)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideOSD", HideOSD)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "QuickSave", strKeypath)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Snapshotqual", SnapshotQual)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "OutputSignal", Resolution)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "WindowRatio", WindowRatio)
        ' The Crop names are stored from the Portrait fields, and CropOption holds PictureRate,
        ' the same pairing RegistryLoad uses in reverse.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftVGA", PortraitLeftVGA)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftSXGA", PortraitLeftSXGA)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightVGA", PortraitRightVGA)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightSXGA", PortraitRightSXGA)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropOption", PictureRate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userwidth", PortTextWidth)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userheight", PortTextHeight)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropMode", CropFilterindex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideTime", HideTime)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLTime", AutoCaptureTime)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLInterval", AutoCaptureFrame)

    End Sub

    ''' <summary>
    ''' Reads the settings into the shared fields. It changes nothing if the key is absent, so the
    ''' fields keep their initial values. GetValue returns the given default for any single missing
    ''' value name. A stored value that does not convert, such as non-numeric text for RecordFrame,
    ''' makes CInt throw, and nothing here catches it.
    ''' </summary>
    Public Sub RegistryLoad()

        Dim objRegistryKey As Microsoft.Win32.RegistryKey

        objRegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TALDANEX_UF10\", True)

        If Not objRegistryKey Is Nothing Then
            strFolderPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CapturePath", "C:\QuavilorTALDANEX\UF10 USB Viewer\AVI"))
            ' TimeLimit is kept as text, unlike the numeric settings around it.
            TimeLimit = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "LimitofTime", "144000"))
            FrameRateNumber = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "RecordFrame", "30")))
            AudioDeviceIndex = CBool(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "AuidoDevice", "True")))
            MPEGQuality = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "SaveQuality", "48")))
            HideOSD = CBool(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideOSD", "False")))
            strKeypath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "QuickSave", "C:\QuavilorTALDANEX\UF10 USB Viewer\QuickSave"))
            SnapshotQual = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Snapshotqual", "15")))
            Resolution = CBool(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "OutputSignal", "False")))

            WindowRatio = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "WindowRatio", "2")))
            PortraitLeftSXGA = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftSXGA", "256")))
            PortraitRightSXGA = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightSXGA", "1024")))
            PortraitLeftVGA = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftVGA", "140")))
            PortraitRightVGA = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightVGA", "500")))
            PictureRate = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropOption", "1")))
            PortTextWidth = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userwidth", "3")))
            PortTextHeight = CLng(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userheight", "4")))
            CropFilterindex = CBool(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropMode", "False")))
            HideTime = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideTime", "2500")))
            AutoCaptureTime = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLTime", "3600")))
            AutoCaptureFrame = CInt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLInterval", "5")))
            ' The handle is closed only on the path where it was opened.
            objRegistryKey.Close()
        End If

    End Sub

    ''' <summary>
    ''' Records the screen size of the monitor holding the form and centres the form on it. For a
    ''' 1920 by 1080 screen, Left is 960 - 323 = 637 and Top is 540 - 306 = 234. It then places each
    ''' toolbar button at fixed pixel positions, sets placeholder label text, and starts the
    ''' one-shot startup timer.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screen_ As Screen

        screen_ = System.Windows.Forms.Screen.FromControl(Me)
        g_PrimaryWidth = screen_.Bounds.Width
        g_PrimaryHeight = screen_.Bounds.Height

        ' 기본 디스플레이 설정
        Me.Left = (g_PrimaryWidth / 2) - 323
        Me.Top = (g_PrimaryHeight / 2) - 306

        RBVGA2.Left = 45
        RBVGA2.Top = 8
        RBVGA2.Width = 37
        RBVGA2.Height = 44

        RBSXGAR.Left = 9
        RBSXGAR.Top = 8
        RBSXGAR.Width = 37
        RBSXGAR.Height = 44

        RbFullScreen.Left = 232
        RbFullScreen.Top = 8
        RbFullScreen.Width = 34
        RbFullScreen.Height = 44

        btn50.Left = 89
        btn50.Top = 8
        btn50.Width = 34
        btn50.Height = 44

        ' Button1 takes the same bounds as btn50. RecordStop moves focus to Button1 when a
        ' recording ends.
        Button1.Left = 89
        Button1.Top = 8
        Button1.Width = 34
        Button1.Height = 44

        btn100.Left = 122
        btn100.Top = 8
        btn100.Width = 36
        btn100.Height = 44

        btnFit.Left = 157
        btnFit.Top = 8
        btnFit.Width = 34
        btnFit.Height = 44

        btnStretch.Left = 190
        btnStretch.Top = 8
        btnStretch.Width = 34
        btnStretch.Height = 44

        RbeSnap.Left = 388
        RbeSnap.Top = 8
        RbeSnap.Width = 36
        RbeSnap.Height = 44

        RbeStill.Left = 423
        RbeStill.Top = 8
        RbeStill.Width = 34
        RbeStill.Height = 44

        RbOption.Left = 456
        RbOption.Top = 8
        RbOption.Width = 34
        RbOption.Height = 44

        RbRecord1.Left = 498
        RbRecord1.Top = 8
        RbRecord1.Width = 34
        RbRecord1.Height = 44

        RbStop1.Left = 531
        RbStop1.Top = 8
        RbStop1.Width = 34
        RbStop1.Height = 44

        RadSetting.Left = 564
        RadSetting.Top = 8
        RadSetting.Width = 34
        RadSetting.Height = 44

        Panel2.Left = 274
        Panel2.Top = 7
        Panel2.Width = 106
        Panel2.Height = 45

        btnTool.Left = 606
        btnTool.Top = 8
        btnTool.Width = 34
        btnTool.Height = 44

        lbStatusStrip.Text = "00 : 00 : 00"

        lbFramerate.Text = "Frame"
        lbResolution.Text = "Sig"

        ' With a 1 ms interval, the first Tick arrives through the message loop after Load has
        ' returned, so StartupFunction runs once the form is set up.
        StartUpTimer.Interval = 1
        StartUpTimer.Enabled = True

    End Sub

    Private Sub StartUpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartUpTimer.Tick
        ' The timer is disabled before any work, so StartupFunction runs only once.
        StartUpTimer.Enabled = False

        StartupFunction()

    End Sub

    ''' <summary>
    ''' Sets the capture rate and updates the frame label on both this form and MiniControl.
    ''' </summary>
    Sub ThirtyDisplay()

        AxltmmCaptureCtrl1.UseFrameRate = True
        AxltmmCaptureCtrl1.FrameRate = 30

        lbFramerate.ForeColor = Color.Black
        lbFramerate.Text = "30FPS"
        MiniControl.lbFramerate.Text = "30FPS"
        MiniControl.lbFramerate.ForeColor = Color.Black

    End Sub

    Sub FifteenDisplay()
        AxltmmCaptureCtrl1.UseFrameRate = True
        AxltmmCaptureCtrl1.FrameRate = 15

        lbFramerate.ForeColor = Color.Black
        lbFramerate.Text = "15FPS"
        MiniControl.lbFramerate.Text = "15FPS"
        MiniControl.lbFramerate.ForeColor = Color.Black

    End Sub
    ''' <summary>
    ''' Unlike ThirtyDisplay and FifteenDisplay, TenDisplay and FiveDisplay change only the capture
    ''' rate and leave the frame labels as they are.
    ''' </summary>
    Sub TenDisplay()
        AxltmmCaptureCtrl1.UseFrameRate = True
        AxltmmCaptureCtrl1.FrameRate = 10
    End Sub

    Sub FiveDisplay()
        AxltmmCaptureCtrl1.UseFrameRate = True
        AxltmmCaptureCtrl1.FrameRate = 5
    End Sub

    ''' <summary>
    ''' Switches the input to the SXGA capture size. The control is hidden during the change and
    ''' shown again on both success and failure. If anything throws, the Catch shows the control and
    ''' returns, so the menu checks and the frame label keep their old state.
    ''' </summary>
    Sub ResolutionSXGA()

        Dim ii As Integer
        Dim cnt As Integer

        Try
            Dim inputSizes As LTMMLib.IltmmCaptureSizes

            Call AxltmmCaptureCtrl1.Hide()

            Resolution = True
            ' The SXGA layout is 32 pixels taller than the VGA one (660 against 628).
            Me.Width = 658
            Me.Height = 660

            ' SXGA never keeps 30 fps: a stored FrameRateNumber of 30 becomes 15, while 5 or 10
            ' stays unchanged.
            If Resolution = True And FrameRateNumber = 30 Then
                FrameRateNumber = 15
            End If

            inputSizes = AxltmmCaptureCtrl1.VideoCaptureSizes
            cnt = inputSizes.Count

            ' Each pass selects entry 1 of the capture size list, whatever the count.
            For ii = 0 To cnt - 1
                inputSizes.Item(1).Selected = True
            Next ii

            ' The display is fixed at 15 fps here, whatever FrameRateNumber now holds.
            Call FifteenDisplay()
            InputSXGA15Tool.Checked = True
            InputVGA30Tool.Checked = False
            Call AxltmmCaptureCtrl1.Show()
            Application.DoEvents()

        Catch ex As Exception
            Call AxltmmCaptureCtrl1.Show()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Switches the input to the VGA capture size by the same hide, select and show sequence as
    ''' ResolutionSXGA, but selects entry 0, sets 30 fps and the VGA menu check.
    ''' </summary>
    Sub ResolutionVGA()

        Dim ii As Integer
        Dim cnt As Integer

        Try
            Dim inputSizes As LTMMLib.IltmmCaptureSizes
            Call AxltmmCaptureCtrl1.Hide()

            Resolution = False

            Me.Width = 658
            Me.Height = 628

            inputSizes = AxltmmCaptureCtrl1.VideoCaptureSizes
            cnt = inputSizes.Count

            For ii = 0 To cnt - 1
                inputSizes.Item(0).Selected = True
            Next ii

            Call ThirtyDisplay()

            InputSXGA15Tool.Checked = False
            InputVGA30Tool.Checked = True
            Call AxltmmCaptureCtrl1.Show()
            Application.DoEvents()

        Catch ex As Exception
            Call AxltmmCaptureCtrl1.Show()
            Exit Sub
        End Try
        ' SourceWidth and SourceHeight are set to 640 by 480 only on the success path, because the
        ' Catch leaves before reaching these lines.
        SourceWidth = 640
        SourceHeight = 480
    End Sub

    ''' <summary>
    ''' Applies WindowRatio to the video window. Values 1 to 4 each check exactly one of the four
    ''' view menu items, set the control's sizing mode, and copy the same number into g_DisplayMode.
    ''' Any other value changes nothing.
    ''' </summary>
    Sub ViewMode()

        If WindowRatio = 1 Then
            ToolStripMenuItem2.CheckState = CheckState.Checked
            ToolStripMenuItem3.CheckState = CheckState.Unchecked
            FitToWindowTToolStripMenuItem.CheckState = CheckState.Unchecked
            StretchToWindowSToolStripMenuItem.CheckState = CheckState.Unchecked

            ' Modes 1 and 2 pass a raw number cast to the sizing enum. Modes 3 and 4 use the named
            ' fit and stretch members.
            AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(4, LTMMLib.ltmmSizeMode)
            g_DisplayMode = 1
        ElseIf WindowRatio = 2 Then
            ToolStripMenuItem2.CheckState = CheckState.Unchecked
            ToolStripMenuItem3.CheckState = CheckState.Checked
            FitToWindowTToolStripMenuItem.CheckState = CheckState.Unchecked
            StretchToWindowSToolStripMenuItem.CheckState = CheckState.Unchecked

            AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(2, LTMMLib.ltmmSizeMode)
            g_DisplayMode = 2
        ElseIf WindowRatio = 3 Then
            ToolStripMenuItem2.CheckState = CheckState.Unchecked
            FitToWindowTToolStripMenuItem.CheckState = CheckState.Checked
            ToolStripMenuItem3.CheckState = CheckState.Unchecked
            StretchToWindowSToolStripMenuItem.CheckState = CheckState.Unchecked

            AxltmmCaptureCtrl1.VideoWindowSizeMode = LTMMLib.ltmmSizeMode.ltmmFit
            g_DisplayMode = 3
        ElseIf WindowRatio = 4 Then
            ToolStripMenuItem2.CheckState = CheckState.Unchecked
            StretchToWindowSToolStripMenuItem.CheckState = CheckState.Checked
            ToolStripMenuItem3.CheckState = CheckState.Unchecked
            FitToWindowTToolStripMenuItem.CheckState = CheckState.Unchecked

            AxltmmCaptureCtrl1.VideoWindowSizeMode = LTMMLib.ltmmSizeMode.ltmmStretchToWindow
            g_DisplayMode = 4
        End If

    End Sub

    ''' <summary>
    ''' Shows the capture folder path in lbOutput. The text reflects strFolderPath at the moment of
    ''' the call, so it must be called again after the path changes.
    ''' </summary>
    Public Sub WriteDeviceStatus()
        lbOutput.Text = strFolderPath
    End Sub

End Class
