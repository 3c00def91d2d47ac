' Sets up the capture window and handles its menu actions around the capture control. At startup
' the code sizes the form, picks the video device, capture size and output format, and starts
' preview. A timer then polls a second control's device list to notice when the chosen device goes
' away. The menu handlers take stills to the clipboard, a file or the printer, start a timed
' automatic recording, and switch view modes. BuildDeviceMenu picks the device by friendly name or
' by vendor and product codes and records which in OSIndex, and DeviceTimer_Tick must match the
' same way. Each still capture starts still mode, grabs or saves, then stops capture, on error
' paths too.
Imports System.IO
Imports System.IO.MemoryStream
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Imaging
Imports System.IO.File
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Microsoft.Win32.RegistryKey

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Runs once at startup. The capture control enters edit mode first and leaves it only near the
    ''' end, after device, size, format and preview are set. When g_USB11 is true the method returns
    ''' right after RegistryLoad and the unlock call, so USBTimer, the preview start and the mini
    ''' control setup below never run. DeviceTimer is already enabled by then.
    ''' </summary>
    Private Sub StartupFunction()
        Dim UnlockSupport As New UnlockSupport
        Dim DoRegApp() As String = {}

        AxltmmCaptureCtrl1.EnterEdit()

        Me.Width = 658
        Me.Height = 628

        StatusStrip1.Dock = DockStyle.Bottom
        MenuStrip1.Dock = DockStyle.Top

        MenuPanel.Checked = True

        ' This sets OSIndex, which decides how DeviceTimer_Tick recognises the device, so it runs
        ' before the timer is enabled.
        BuildDeviceMenu()

        DeviceTimer.Enabled = True

        RegistryLoad()

        UnlockSupport.Unlock("", DoRegApp)

        If g_USB11 = False Then
            BuildCompressorMenu()


            SetDefaultFormat()

            WriteDeviceStatus()
            AxltmmCaptureCtrl1.VideoWindowSizeMode = LTMMLib.ltmmSizeMode.ltmmStretchToWindow
            RbStop1.Enabled = False
            Dim VP As Integer


            VP = AxltmmCaptureCtrl1.VideoProcessors.Find("@device:sw:{E526D606-22E7-494C-B81E-AC0A94BFE603}\{E2B7DCA5-38C5-11D5-91F6-00104BDB8FF9}")
            AxltmmCaptureCtrl1.Preview = False
            ' The selected video processors are cleared before capture sizes are chosen, so
            ' preview runs with none of them.
            AxltmmCaptureCtrl1.SelectedVideoProcessors.RemoveAll()

            ' A true Resolution selects the 1280x1024 source. A stored frame rate of 30 is lowered
            ' to 15; any other stored rate is kept.
            If TALDANEXModule.Resolution Then

                Me.Width = 658
                Me.Height = 660
                TALDANEXModule.SourceWidth = 1280
                TALDANEXModule.SourceHeight = 1024

                If TALDANEXModule.Resolution And TALDANEXModule.FrameRateNumber = 30 Then
                    TALDANEXModule.FrameRateNumber = 15
                End If

                RbStop1.Enabled = False
                InputSXGA15Tool.Checked = True
                InputVGA30Tool.Checked = False
                lbResolution.Text = "SXGA"
                lbFramerate.Text = "15FPS"

                Dim inputSizes As LTMMLib.IltmmCaptureSizes
                inputSizes = AxltmmCaptureCtrl1.VideoCaptureSizes

                Dim ii As Integer
                Dim cnt As Integer
                cnt = inputSizes.Count

                For ii = 0 To cnt - 1

                    ' Each pass selects the same entry, index 1, of the control's capture size
                    ' list. The VGA branch below selects index 0 instead.
                    inputSizes.Item(1).Selected = True
                Next

                FifteenDisplay()
            Else

                TALDANEXModule.SourceWidth = 640
                TALDANEXModule.SourceHeight = 480
                RbStop1.Enabled = False
                InputSXGA15Tool.Checked = False
                InputVGA30Tool.Checked = True
                lbResolution.Text = "VGA"
                lbFramerate.Text = "30FPS"

                Dim inputSizes As LTMMLib.IltmmCaptureSizes
                inputSizes = AxltmmCaptureCtrl1.VideoCaptureSizes

                Dim ii As Integer
                Dim cnt As Integer
                cnt = inputSizes.Count

                For ii = 0 To cnt - 1

                    inputSizes.Item(0).Selected = True
                Next

                ThirtyDisplay()

            End If

            ViewMode()

        Else
            Exit Sub

        End If

        USBTimer.Enabled = True

        RbStop1.Enabled = False
        StopAVISToolStripMenuItem.Enabled = False


        MenuPanel.Checked = True

        ModeChange()

        ' Preview starts while the control is hidden, and the 1000 ms pause comes before edit mode
        ' ends and the control is shown again.
        AxltmmCaptureCtrl1.Hide()

        AxltmmCaptureCtrl1.Preview = True
        Thread.Sleep(1000)
        AxltmmCaptureCtrl1.LeaveEdit()
        AxltmmCaptureCtrl1.Show()
        SplashScreen1.Close()
        Me.AddOwnedForm(MiniControl)
        ' ThreadProcSafe runs on a background thread, so that thread does not keep the process
        ' alive once the foreground threads end.
        demoThread = New Thread(AddressOf MiniControl.ThreadProcSafe) With {.IsBackground = True}
        demoThread.Start()

        ' The position is relative to the primary screen's centre. With g_PrimaryWidth 1920 and
        ' g_PrimaryHeight 1080, Left is 960 + 343 = 1303 and Top is 540 - 300 = 240. The division
        ' gives a Double that VB rounds when it stores it in the integer property.
        MiniControl.Left = g_PrimaryWidth / 2 + 343
        MiniControl.Top = g_PrimaryHeight / 2 - 300

        ' The starting position of the mini control is recorded in TALDANEXModule.
        TALDANEXModule.MiniControlLeft = MiniControl.Left
        TALDANEXModule.MiniControlTop = MiniControl.Top

        ' The mini control is owned, started and placed here, but it starts out hidden.
        MiniControl.Hide()
    End Sub


    ''' <summary>
    ''' Picks the capture device in two passes. The first pass matches an exact friendly name and
    ''' sets OSIndex True. Failing that, the second pass compares vendor and product codes cut from
    ''' each device's Name and sets OSIndex False. The first match selects that device and ends the
    ''' method. With no match, nothing is selected and OSIndex keeps its earlier value. The audio
    ''' loop only reads names and selects nothing.
    ''' </summary>
    Public Sub BuildDeviceMenu()

        Dim DvcCount As Integer
        DvcCount = AxltmmCaptureCtrl1.AudioDevices.Count

        Dim AdeviceString As String
        Dim VdeviceString As String
        Dim a As Integer

        If DvcCount > 0 Then
            For a = 0 To DvcCount - 1
                AdeviceString = AxltmmCaptureCtrl1.AudioDevices.Item(a).FriendlyName
            Next
        End If

        ' Refreshing the list first means the count and items below include devices attached since
        ' the control loaded.
        AxltmmCaptureCtrl1.VideoDevices.Refresh()


        Dim videoCount As Integer
        videoCount = AxltmmCaptureCtrl1.VideoDevices.Count

        If videoCount > 0 Then
            For a = 0 To videoCount - 1
                VdeviceString = (AxltmmCaptureCtrl1.VideoDevices.Item(a).FriendlyName)

                If VdeviceString = "Quavilor Digital Presenter" Then
                    AxltmmCaptureCtrl1.VideoDevices.Item(a).Selected = True
                    OSIndex = True

                    Exit Sub
                End If
            Next
        End If

        Dim usbstring As String
        Dim Vendor As String
        Dim Product As String

        Dim VIDindex As Integer
        Dim PIDindex As Integer

        If videoCount > 0 Then
            For a = 0 To videoCount - 1
                usbstring = AxltmmCaptureCtrl1.VideoDevices.Item(a).Name

                ' Takes the four characters after each marker. A Name containing
                ' "vid_abcd&pid_efgh" gives Vendor "abcd" and Product "efgh".
                VIDindex = usbstring.IndexOf("vid_")
                PIDindex = usbstring.IndexOf("pid_")
                Vendor = usbstring.Substring(VIDindex + 4, 4)
                Product = usbstring.Substring(PIDindex + 4, 4)

                If Vendor = "0839" And Product = "1095" Then

                    Try
                        AxltmmCaptureCtrl1.VideoDevices.Item(a).Selected = True
                        OSIndex = False

                    Catch ex As Exception
                        ' If selecting the device throws, a warning asks the user to install a
                        ' newer OS service pack, and the method ends with no device selected.
                        MessageBox.Show("OS의 SP버전이 낮습니다.  최신의 SP으로 설치하시길 권장합니다.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End Try
                    Exit Sub
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Polls the separate AxltmmCheck control on each tick. If the device still appears anywhere in
    ''' that list, its name and position go into DeviceName and DeviceIndex and the tick ends.
    ''' Otherwise the entry at the last recorded DeviceIndex is checked. A different device there
    ''' leads to a prompt and close, and an exception leads to an immediate exit.
    ''' </summary>
    Private Sub DeviceTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceTimer.Tick


        Dim DvcString As String
        Dim VIDstring As String
        Dim VIDindex As Integer
        Dim PIDindex As Integer

        Dim vendor As String
        Dim product As String

        Dim aseq As Integer

        Dim videoCount As Integer

        videoCount = AxltmmCheck.VideoDevices.Count

        ' The matching rule follows OSIndex so that it agrees with how BuildDeviceMenu chose the
        ' device: friendly name when True, vendor and product codes when False.
        If OSIndex = True Then

            If videoCount > 0 Then
                For aseq = 0 To videoCount - 1
                    DvcString = (AxltmmCheck.VideoDevices.Item(aseq).FriendlyName)

                    If DvcString = "Quavilor Digital Presenter" Then
                        DeviceName = AxltmmCheck.VideoDevices.Item(aseq).FriendlyName
                        DeviceIndex = aseq
                        AxltmmCheck.VideoDevices.Refresh()
                        Exit Sub
                    End If
                Next
            End If
        Else
            If videoCount > 0 Then
                For aseq = 0 To videoCount - 1

                    VIDstring = (AxltmmCheck.VideoDevices.Item(aseq).Name)

                    VIDindex = VIDstring.IndexOf("vid_")
                    PIDindex = VIDstring.IndexOf("pid_")
                    vendor = VIDstring.Substring(VIDindex + 4, 4)
                    product = VIDstring.Substring(PIDindex + 4, 4)

                    If vendor = "0839" And product = "1095" Then


                        DeviceName = AxltmmCheck.VideoDevices.Item(aseq).Name
                        DeviceIndex = aseq
                        AxltmmCheck.VideoDevices.Refresh()
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' Reached only when no entry in the list matched on this tick.
        Try

            If OSIndex = True Then

                DvcString = (AxltmmCheck.VideoDevices.Item(DeviceIndex).FriendlyName)
                If DvcString <> "Quavilor Digital Presenter" Then

                    'Class UF10 연결 해제 시 사용.

                    AxltmmCaptureCtrl1.Hide()
                    ' The timer is disabled before the message box, because the timer keeps
                    ' ticking while the modal box is open and would open more dialogs.
                    DeviceTimer.Enabled = False


                    ControlHide()

                    If MessageBox.Show("USB 통신에 이상이 있습니다. USB 연결 후 프로그램을 실행해주세요. (USB 1.1은 지원하지 않습니다. USB 2.0으로 연결해주세요.)", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) = DialogResult.OK Then

                        ' On OK, capture stops, g_capturedo is cleared and RegistryMake saves
                        ' settings, all before Close.
                        Me.Hide()
                        AxltmmCaptureCtrl1.StopCapture()
                        TALDANEXModule.g_capturedo = False
                        RegistryMake()
                        Me.Close()
                        Exit Sub

                    End If
                End If
            Else
                VIDstring = (AxltmmCheck.VideoDevices.Item(DeviceIndex).Name)

                VIDindex = VIDstring.IndexOf("vid_")
                PIDindex = VIDstring.IndexOf("pid_")
                vendor = VIDstring.Substring(VIDindex + 4, 4)
                product = VIDstring.Substring(PIDindex + 4, 4)

                If Not (vendor = "0839" And product = "1095") Then

                    'Class UF10 연결 해제 시 사용.

                    AxltmmCaptureCtrl1.Hide()
                    DeviceTimer.Enabled = False


                    ControlHide()

                    If MessageBox.Show("USB 통신에 이상이 있습니다. USB 연결 후 프로그램을 실행해주세요. (USB 1.1은 지원하지 않습니다. USB 2.0으로 연결해주세요.)", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning) = DialogResult.OK Then

                        Me.Hide()
                        AxltmmCaptureCtrl1.StopCapture()
                        TALDANEXModule.g_capturedo = False
                        RegistryMake()
                        Me.Close()
                        Exit Sub

                    End If
                End If
            End If
        Catch ex As Exception

            ' This path covers failures while reading the recorded entry, for example DeviceIndex
            ' 2 when only one device remains. The application then exits with no prompt, after
            ' capture is stopped and settings are saved. g_AppExit is set before anything else.
            g_AppExit = True

            DeviceTimer.Enabled = False
            'Class UF10 사용시 강제 종료 대비. 
            AxltmmCaptureCtrl1.Hide()
            AxltmmCaptureCtrl1.StopCapture()
            RegistryMake()


            TALDANEXModule.g_capturedo = False
            Application.Exit()


        End Try

    End Sub



    ''' <summary>
    ''' Chooses the output container from the video stream type. One stream type gets an mpg target
    ''' with TargetFormat 11, and the audio device, compressors and processors are deselected. Any
    ''' other type gets an avi target with TargetFormat 0. Only the extension changes, so
    ''' C:\cap\clip.avi becomes C:\cap\clip.mpg. Any exception is swallowed, and settings made
    ''' before it stay in place.
    ''' </summary>
    Private Sub SetDefaultFormat()


        Dim target As String
        Dim position As Integer
        Dim streamType As String

        Try

            streamType = AxltmmCaptureCtrl1.VideoCaptureStreamType

            If streamType = "{E436EB83-524F-11CE-9F53-0020AF0BA770}" Then

                target = AxltmmCaptureCtrl1.TargetFile
                ' With no dot in the name, position is -1 and Remove(0) empties the string, so the
                ' target becomes just the bare extension.
                position = target.LastIndexOf(".")

                AxltmmCaptureCtrl1.TargetFile = target.Remove(position + 1) & "mpg"

                AxltmmCaptureCtrl1.TargetFormat = 11
                'Don't need audio
                AxltmmCaptureCtrl1.AudioCompressors.Selection = -1
                AxltmmCaptureCtrl1.VideoCompressors.Selection = -1
                AxltmmCaptureCtrl1.SelectedVideoProcessors.RemoveAll()
                AxltmmCaptureCtrl1.SelectedAudioProcessors.RemoveAll()
                AxltmmCaptureCtrl1.AudioDevices.Selection = -1
            Else
                target = AxltmmCaptureCtrl1.TargetFile
                position = target.LastIndexOf(".")
                AxltmmCaptureCtrl1.TargetFile = target.Remove(position + 1) & "avi"
                AxltmmCaptureCtrl1.TargetFormat = 0
            End If
        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' Scans the audio compressors and stores the list positions of two of them, matched by full
    ''' device name, in MAdpcm_index and MP3_index. If either is absent, its variable keeps its
    ''' earlier value. No menu items are created here.
    ''' </summary>
    Public Sub BuildCompressorMenu()

        Dim audiocomp As Integer
        Dim compname As String
        Dim compfriendly As String
        Dim Adeviceint As Integer = 0
        Dim Vdeviceint As Integer = 0

        audiocomp = AxltmmCaptureCtrl1.AudioCompressors.Count

        If audiocomp > 0 Then

            For Adeviceint = 0 To (audiocomp - 1)

                compname = AxltmmCaptureCtrl1.AudioCompressors.Item(Adeviceint).Name
                compfriendly = AxltmmCaptureCtrl1.AudioCompressors.Item(Adeviceint).FriendlyName


                If compname = "@device:cm:{33D9A761-90C8-11D0-BD43-00A0C911CE86}\2Microsoft ADPCM" Then

                    MAdpcm_index = Adeviceint

                ElseIf compname = "@device:cm:{33D9A761-90C8-11D0-BD43-00A0C911CE86}\85MPEG Layer-3" Then

                    MP3_index = Adeviceint


                End If
            Next


        End If

    End Sub




    Public Function RSWrite(ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, ByRef pSubAddr As Byte, ByVal DataLen As Integer, ByRef pValue As Byte) As Integer

        ' The bus is selected before every write, so the write goes to bus (2, 0) whatever bus was
        ' selected earlier.
        TALDANEXModule.etLib2_SelectI2cBus(2, 0)
        TALDANEXModule.etLib2_I2cWrite(I2cAddr, SubAddrLen, pSubAddr, DataLen, pValue)


    End Function

    ''' <summary>
    ''' Grabs one still frame, waiting up to 1000 ms, and puts it on the clipboard. Passing True to
    ''' SetDataObject keeps the image there after the program exits. Capture is stopped on both the
    ''' success path and the error path.
    ''' </summary>
    Private Sub ClipBoardBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipBoardBToolStripMenuItem.Click

        Dim g_img As Image

        AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)


        On Error GoTo ERROR_HANDLER

        g_img = AxltmmCaptureCtrl1.GetStillPicture(1000)

        AxltmmCaptureCtrl1.StopCapture()

        Clipboard.SetDataObject(g_img, True)

        Exit Sub
ERROR_HANDLER:
        AxltmmCaptureCtrl1.StopCapture()
        MsgBox("클립보드에 저장중에 오류가 발생했습니다:" & vbCrLf & Err.Description)

    End Sub

    Private Sub QuickSaveQToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSaveQToolStripMenuItem.Click
        QuickSaveFunc()
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself first, so QuickSaveEnable runs and PanelQuick is hidden
    ''' once for each time the timer is enabled.
    ''' </summary>
    Private Sub modetimer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles modetimer2.Tick
        modetimer2.Enabled = False

        QuickSaveEnable()


        PanelQuick.Hide()

    End Sub

    ''' <summary>
    ''' FilterIndex counts from 1. Choice 2 saves a BMP with quality 0, and anything else saves a
    ''' JPEG at quality 90, with a wait of up to 5000 ms. Cancelling the dialog returns before still
    ''' mode starts.
    ''' </summary>
    Private Sub StillImageTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StillImageTToolStripMenuItem.Click
        SaveFileDialog1.Filter = "JPEG (*.jpg)|*.jpg |Window BMP (*.bmp)|*.bmp"

        Dim stillFormat As Integer
        Dim savequality As Integer


        Try

            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then
                Err.Clear()
                Exit Sub
            End If
            If SaveFileDialog1.FilterIndex = 2 Then
                stillFormat = ltmmCapture_StillFormat_BMP
                savequality = 0
            Else
                stillFormat = ltmmCapture_StillFormat_JPEG444
                savequality = 90
            End If

            AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)

            AxltmmCaptureCtrl1.SaveStillBitmap(SaveFileDialog1.FileName, stillFormat, savequality, 0, 5000)
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' A failed save leaves still mode and tells the user.
            AxltmmCaptureCtrl1.StopCapture()
            MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

    Private Sub RecordAVICToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordAVICToolStripMenuItem.Click
        RecordAVI()

    End Sub

    Private Sub StopAVISToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopAVISToolStripMenuItem.Click

        RecordStop()
    End Sub

    ''' <summary>
    ''' Starts a time-limited automatic recording when the AutoCap dialog returns OK. The file stem
    ''' comes from the local month, day, hour, minute and second, so 7 March at 14:05:09 gives
    ''' 0307140509, placed under strFolderPath with a fixed prefix and an avi extension.
    ''' </summary>
    Private Sub AutoCapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCapToolStripMenuItem.Click

        AutoCap.ShowDialog()

        Dim caro As Boolean
        Dim sysTime As SYSTEMTIME
        Dim FileName As String



        If AutoCap.DialogResult = Windows.Forms.DialogResult.OK Then


            caro = False
            TALDANEXModule.GetLocalTime(sysTime)
            QuicksaveKey = True

            ' The counters that RecordTimer reads are reset before the timer is enabled, with
            ' Timemin starting at -1.
            Time = 0

            Timesec = 0
            Timemin = -1
            Timehour = 0
            RecordTimer.Enabled = True
            FileName = "" & sysTime.wMonth.ToString("00") & sysTime.wDay.ToString("00") & sysTime.wHour.ToString("00") & _
                    sysTime.wMinute.ToString("00") & sysTime.wSecond.ToString("00")



            TALDANEXModule.g_Recording = True

            lbFramerate.Width = 45
            lbFramerate.ForeColor = Color.RoyalBlue
            ' The custom format "15" has no digit placeholders, so both labels read 15FPS whatever
            ' the value of FrameRateNumber.
            lbFramerate.Text = TALDANEXModule.FrameRateNumber.ToString("15") & "FPS"

            MiniControl.lbFramerate.Text = TALDANEXModule.FrameRateNumber.ToString("15") & "FPS"
            MiniControl.lbFramerate.ForeColor = Color.RoyalBlue


            AxltmmCaptureCtrl1.TargetFile = TALDANEXModule.strFolderPath & "\UF10TL_" & FileName & ".avi"

            Try
                ' A failure here is reported as missing write permission on the folder, and
                ' RecordStop undoes the recording state set above.
                AxltmmCaptureCtrl1.AllocTarget(1)
            Catch ex As Exception
                ' The recording that did not start is undone as by Stop.
                RecordStop()
                MessageBox.Show("해당 폴더에 저장 권한이 없습니다. 권한을 올려서 재접속하거나, 다른 폴더에 저장하길 권장합니다.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            CaptureButton()


            Try
                ' The preview is hidden while capture starts. Every later path shows it again,
                ' whether or not the register write throws.
                AxltmmCaptureCtrl1.Hide()

                ' caro is set False above, so on this path the time limit, the 15 fps rate, the
                ' frame delay and MasterStream -1 are always applied before DoCapture(5).
                If caro = False Then
                    AxltmmCaptureCtrl1.UseTimeLimit = True
                    AxltmmCaptureCtrl1.TimeLimit = TALDANEXModule.AutoCaptureTime
                    AxltmmCaptureCtrl1.FrameRate = 15
                    AxltmmCaptureCtrl1.UseFrameRate = True
                    AxltmmCaptureCtrl1.FrameDelay = TALDANEXModule.AutoCaptureFrame
                    AxltmmCaptureCtrl1.MasterStream = -1
                    DoCapture(5)
                End If
            Catch ex As Exception
                ' A capture that did not start is undone as by Stop, and the user is told.
                RecordStop()
                AxltmmCaptureCtrl1.Show()
                MessageBox.Show(ex.Message, "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            Try
                Dim a As Integer
                Dim src As Integer

                src = TALDANEXModule.MPEGQuality

                ' MPEGQuality goes to the device register only after capture has started.
                a = TALDANEXModule.etLib2_RegWrite(58, 1, src)

                ' The preview reappears here, or in the catch when the register write throws.
                AxltmmCaptureCtrl1.Show()

            Catch ex As Exception
                AxltmmCaptureCtrl1.Show()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Saves a still as a BMP under a fixed folder and name, then calls Printing. pd_PrintPage
    ''' later reads the same file from a hard-coded path, so the folder and name set here must match
    ''' that path. The folder is created if it is missing.
    ''' </summary>
    Private Sub PrintPToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPToolStripMenuItem.Click
        Try

            TALDANEXModule.szFileName1 = "123.bmp"

            If Not System.IO.Directory.Exists("C:\Temp") Then

                System.IO.Directory.CreateDirectory("C:\Temp")
            End If

            TALDANEXModule.strKeypath12 = "C:\Temp"

            AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
            AxltmmCaptureCtrl1.SaveStillBitmap(TALDANEXModule.strKeypath12 & "\\" & TALDANEXModule.szFileName1, ltmmCapture_StillFormat_BMP, 2, 0, -1)
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False


            Printing()
        Catch ex As Exception
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False
            MessageBox.Show("프린트가 정상적으로 되지 않았습니다. 프린트 연결 및 전원등을 확인해 주세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the saved still into a single page. Both boxes start at (65, 65) and are 705 wide. The
    ''' box is 577 high when Resolution is nonzero and 545 high when it is 0, so the 5:4 source of
    ''' 1280x1024 gets a taller box than the 4:3 one. Using disposes each Image, so the file is not
    ''' held open after drawing. A missing file throws and lands in the catch.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Try

            If System.IO.Directory.Exists("C:\Temp") Then

            Else
                System.IO.Directory.CreateDirectory("C:\Temp")
            End If

            Dim m As Rectangle


            If TALDANEXModule.Resolution = 0 Then

                m = New Rectangle(65, 65, 705, 545)
                Using img As Image = Image.FromFile("C:\Temp\123.bmp")
                    ev.Graphics.DrawImage(img, m)
                End Using
            Else

                m = New Rectangle(65, 65, 705, 577)
                Using img As Image = Image.FromFile("C:\Temp\123.bmp")
                    ev.Graphics.DrawImage(img, m)
                End Using
            End If

            ev.HasMorePages = False

        Catch ex As Exception
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False
            MessageBox.Show("프린트가 정상적으로 되지 않았습니다. 프린트 연결 및 전원등을 확인해 주세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Handles the form's document component and draws only a fixed line of text at the page
    ''' origin. The still image print goes through pd_PrintPage instead.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles document.PrintPage

        Dim output As String = "In document_PrintPage method."

        ' Create the printing font.
        Dim printFont As New Font("Arial", 35, FontStyle.Regular)
        e.Graphics.DrawString(output, printFont, Brushes.Black, 0, 0)
        printFont.Dispose()

    End Sub

    ''' <summary>
    ''' Each call builds a new PrintDocument wired to pd_PrintPage. The print dialog only sets up
    ''' the document's printer. On OK the document goes to PrintPreviewDialog1, and this method
    ''' never calls Print itself, so the page is rendered when the preview shows it.
    ''' </summary>
    Public Sub Printing()

        Try

            Dim pd As New System.Drawing.Printing.PrintDocument



            AddHandler pd.PrintPage, AddressOf Me.pd_PrintPage

            Dim dDialog As New PrintDialog

            dDialog.Document = pd
            Dim printResult As DialogResult = dDialog.ShowDialog()

            If printResult = Windows.Forms.DialogResult.OK Then
                Me.PrintPreviewDialog1.Document = pd
                Me.PrintPreviewDialog1.ShowDialog()


            End If

        Catch ex As Exception
            MessageBox.Show("프린트가 정상적으로 되지 않았습니다. 프린트 연결 및 전원등을 확인해 주세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Runs each time the preview opens, so the size and the hidden icon apply on every showing.
    ''' </summary>
    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load
        PrintPreviewDialog1.ShowIcon = False
        PrintPreviewDialog1.Width = 600
        PrintPreviewDialog1.Height = 800
    End Sub


    ''' <summary>
    ''' The view items differ only in the WindowRatio code they store before ViewMode runs: 3 here,
    ''' 4 for stretch, and 1 and 2 for the two numbered items below.
    ''' </summary>
    Private Sub FitToWindowTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FitToWindowTToolStripMenuItem.Click

        TALDANEXModule.WindowRatio = 3


        ViewMode()
    End Sub

    Private Sub StretchToWindowSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StretchToWindowSToolStripMenuItem.Click
        TALDANEXModule.WindowRatio = 4

        ViewMode()

    End Sub


    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        TALDANEXModule.WindowRatio = 1

        ViewMode()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        TALDANEXModule.WindowRatio = 2

        ViewMode()
    End Sub

    Private Sub FullScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullScreenToolStripMenuItem.Click
        FullScreen()


    End Sub
End Class
