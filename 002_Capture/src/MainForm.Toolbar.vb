' Handles the main form's menu and ribbon commands for a live capture control: toggling a crop
' filter, switching between SXGA and VGA input, taking quick and named still snapshots, starting
' and stopping recording, and reacting to the control's completion and abort events. Shared module
' state drives most choices. Resolution True means SXGA at 15 FPS and False means VGA at 30 FPS,
' and CropFilterindex records whether the crop filter is in the processor chain. Capture actions
' enable or disable groups of menu items and ribbon buttons, and MiniControl mirrors the
' frame-rate and status labels, so both must be kept in step. The Complete and ErrorAbort handlers
' undo the recording state that DoCapture and CaptureButton set up.
Imports LMDSKERNELLib2

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles the crop filter on and off. Both branches run with preview switched off, and preview
    ''' is switched back on at the end, so the video processor chain is only changed while preview
    ''' is stopped. CropFilterindex False means the filter is off, and it flips at the end of each
    ''' branch.
    ''' </summary>
    Private Sub PoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PoToolStripMenuItem.Click
        Dim LMVCropFilter As LMVCROPLib.LMVCrop
        AxltmmCaptureCtrl1.Preview = False

        Dim nFilterID As Integer
        Dim strGUID As String

        ' Turning crop on forces fit mode with display mode 2. It also disables the size,
        ' resolution, recording, printing and portrait-option controls, so none of them can change
        ' the frame while the crop is active.
        If CropFilterindex = False Then
            Me.PoToolStripMenuItem.Checked = True
            Me.AxltmmCaptureCtrl1.VideoWindowSizeMode = LTMMLib.ltmmSizeMode.ltmmFit
            Me.ToolStripMenuItem3.Checked = True
            Me.FitToWindowTToolStripMenuItem.Checked = False
            Me.StretchToWindowSToolStripMenuItem.Checked = False
            Me.ToolStripMenuItem2.Checked = False
            g_DisplayMode = 2
            ToolStripMenuItem3.Enabled = False
            FitToWindowTToolStripMenuItem.Enabled = False
            StretchToWindowSToolStripMenuItem.Enabled = False
            ToolStripMenuItem2.Enabled = False
            InputSXGA15Tool.Enabled = False
            InputVGA30Tool.Enabled = False
            RecordAVICToolStripMenuItem.Enabled = False
            StopAVISToolStripMenuItem.Enabled = False
            AutoCapToolStripMenuItem.Enabled = False
            PrintPToolStripMenuItem.Enabled = False
            PortraitOptionPToolStripMenuItem.Enabled = False
            RBVGA2.Enabled = False
            RBSXGAR.Enabled = False
            RbFullScreen.Enabled = False
            RbRecord1.Enabled = False
            RbStop1.Enabled = False

            ' The filter is looked up by its device moniker string and inserted at position 0 of
            ' the selected processors. It is then fetched back as a crop object so its bounds can
            ' be set.
            strGUID = "@device:sw:{E526D606-22E7-494C-B81E-AC0A94BFE603}\{E2B7DB25-38C5-11D5-91F6-00104BDB8FF9}"
            nFilterID = AxltmmCaptureCtrl1.VideoProcessors.Find(strGUID)
            AxltmmCaptureCtrl1.SelectedVideoProcessors.Add(AxltmmCaptureCtrl1.VideoProcessors.Item(nFilterID), 0)
            LMVCropFilter = AxltmmCaptureCtrl1.GetSubObject(ltmmPlay_Object_SelVideoProcessor)
            LMVCropFilter.Enabled = True

            If TALDANEXModule.Resolution = True Then
                ' A zero on either edge counts as unset, so both edges go back to their defaults
                ' and PictureRate goes back to 1. With the SXGA defaults the crop spans columns
                ' 256 to 1024 and rows 0 to 1024, a window 768 wide by 1024 tall.
                If TALDANEXModule.PortraitLeftSXGA = 0 Or TALDANEXModule.PortraitRightSXGA = 0 Then

                    TALDANEXModule.PictureRate = 1

                    TALDANEXModule.PortraitLeftSXGA = 256
                    TALDANEXModule.PortraitRightSXGA = 1024
                End If

                LMVCropFilter.Left = TALDANEXModule.PortraitLeftSXGA
                LMVCropFilter.Right = TALDANEXModule.PortraitRightSXGA
                LMVCropFilter.Top = 0
                LMVCropFilter.Bottom = 1024
            Else

                ' The VGA defaults of 140 and 500 give a 360 by 480 window over the full 480-row
                ' height.
                If TALDANEXModule.PortraitLeftVGA = 0 Or TALDANEXModule.PortraitRightVGA = 0 Then

                    TALDANEXModule.PictureRate = 1

                    TALDANEXModule.PortraitLeftVGA = 140
                    TALDANEXModule.PortraitRightVGA = 500
                End If

                LMVCropFilter.Left = TALDANEXModule.PortraitLeftVGA
                LMVCropFilter.Right = TALDANEXModule.PortraitRightVGA
                LMVCropFilter.Top = 0
                LMVCropFilter.Bottom = 480
            End If

            CropFilterindex = True

        Else
            ' Turning crop off restores the controls, but the stop items stay disabled because no
            ' recording is running. RemoveAll drops every selected processor, not only the crop
            ' filter.
            ToolStripMenuItem3.Enabled = True
            FitToWindowTToolStripMenuItem.Enabled = True
            StretchToWindowSToolStripMenuItem.Enabled = True
            ToolStripMenuItem2.Enabled = True
            InputSXGA15Tool.Enabled = True
            InputVGA30Tool.Enabled = True
            RecordAVICToolStripMenuItem.Enabled = True
            StopAVISToolStripMenuItem.Enabled = False
            AutoCapToolStripMenuItem.Enabled = True
            PrintPToolStripMenuItem.Enabled = True
            PortraitOptionPToolStripMenuItem.Enabled = True
            RBVGA2.Enabled = True
            RBSXGAR.Enabled = True
            RbFullScreen.Enabled = True
            RbRecord1.Enabled = True
            RbStop1.Enabled = False

            AxltmmCaptureCtrl1.SelectedVideoProcessors.RemoveAll()
            Me.PoToolStripMenuItem.Checked = False
            Me.ToolStripMenuItem3.Checked = True
            CropFilterindex = False
        End If
        AxltmmCaptureCtrl1.Preview = True

    End Sub

    ''' <summary>
    ''' Switches to SXGA only when the current input is VGA (Resolution False); clicking while
    ''' already on SXGA does nothing. The labels are set to SXGA at 15 FPS after ResolutionSXGA
    ''' runs.
    ''' </summary>
    Private Sub InputSXGA15Tool_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InputSXGA15Tool.Click
        If TALDANEXModule.Resolution = False Then

            ResolutionSXGA()

            Me.lbResolution.Text = "SXGA"
            Me.lbFramerate.Text = "15FPS"
            ' MiniControl carries its own copy of the frame-rate label, so both must be updated.
            MiniControl.lbFramerate.Text = "15FPS"
            ' Setting Dock to None and then back to Fill makes the form lay out the capture
            ' control again for the new frame size.
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.None
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.Fill
        Else

        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the SXGA handler: it acts only when the current input is SXGA and
    ''' switches to VGA at 30 FPS.
    ''' </summary>
    Private Sub InputVGA30Tool_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InputVGA30Tool.Click
        If TALDANEXModule.Resolution = True Then

            ResolutionVGA()

            Me.lbResolution.Text = "VGA"
            Me.lbFramerate.Text = "30FPS"
            MiniControl.lbFramerate.Text = "30FPS"
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.None
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.Fill
        Else

        End If
    End Sub
    Private Sub CaptureOptionCToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CaptureOptionCToolStripMenuItem.Click
        ' The Recording dialog is constructed with this form and shown modally.
        Dim FormRecord As New Recording(Me)
        FormRecord.ShowDialog()
    End Sub

    Private Sub QuickSaveOptionQToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSaveOptionQToolStripMenuItem.Click
        Quicksave.ShowDialog()
    End Sub
    Private Sub PortraitOptionPToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PortraitOptionPToolStripMenuItem.Click
        Portrait.ShowDialog()
    End Sub
    Private Sub AboutTALDANEX8ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutTALDANEX8ToolStripMenuItem.Click
        AboutTALDANEX.ShowDialog()
    End Sub

    Private Sub RbFullScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbFullScreen.Click

        FullScreen()
    End Sub

    ''' <summary>
    ''' Quick snapshot. Shows PanelQuick near the capture control's top-right corner and saves a
    ''' JPEG into strKeypath, named from the local time, with SnapshotQual as the JPEG quality.
    ''' </summary>
    Private Sub RbeSnap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbeSnap.Click

        Dim stLocalTime As TALDANEXModule.SYSTEMTIME
        Dim cLocalTime As String

        TALDANEXModule.GetLocalTime(stLocalTime)

        ' Places the panel 175 pixels in from the capture control's right edge and 15 pixels down
        ' from its top.
        PanelQuick.Left = Me.AxltmmCaptureCtrl1.Right - 175
        PanelQuick.Top = Me.AxltmmCaptureCtrl1.Top + 15
        PanelQuick.Show()

        Dim FileName As String
        Dim nQuality As Integer

        nQuality = TALDANEXModule.SnapshotQual

        Try

            ' The name is a four-digit year followed by two digits each for month, day, hour,
            ' minute and second, which makes 14 digits plus .jpg. Two snapshots taken in the same
            ' second therefore get the same name.
            cLocalTime = stLocalTime.wYear.ToString("0000") & stLocalTime.wMonth.ToString("00") & stLocalTime.wDay.ToString("00") + stLocalTime.wHour.ToString("00") + stLocalTime.wMinute.ToString("00") + stLocalTime.wSecond.ToString("00") + ".jpg"
            FileName = TALDANEXModule.strKeypath & "\\" & cLocalTime

            ' The folder is created on demand, so the first snapshot to a new path does not fail
            ' for a missing directory.
            If System.IO.Directory.Exists(TALDANEXModule.strKeypath) = False Then
                System.IO.Directory.CreateDirectory(TALDANEXModule.strKeypath)
            End If

            ' Still capture is started, one frame is saved and capture is stopped, in that order.
            ' g_Recording is then cleared, QuickSaveDisable runs and modetimer2 is started with a
            ' 500 ms interval.
            AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
            AxltmmCaptureCtrl1.SaveStillBitmap(FileName, ltmmCapture_StillFormat_JPEG444, nQuality, 0, -1)
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False
            QuickSaveDisable()
            modetimer2.Interval = 500
            modetimer2.Enabled = True
            ' DoEvents lets pending window messages run before focus moves to Button1.
            Application.DoEvents()
            Button1.Focus()
        Catch ex As Exception
            ' A failed save leaves still mode, hides the panel and tells the user.
            AxltmmCaptureCtrl1.StopCapture()
            PanelQuick.Hide()
            MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Named still. The user picks the file and the format, and cancelling the dialog exits before
    ''' any capture starts.
    ''' </summary>
    Private Sub RbeStill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbeStill.Click
        Me.SaveFileDialog1.Filter = "JPEG (*.jpg)|*.jpg |Window BMP (*.bmp)|*.bmp"

        Try
            If Me.SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then

                Err.Clear()
                Exit Sub
            End If

            Dim iFormat As Integer
            Dim iQuality As Integer

            ' FilterIndex is 1-based, so 2 is the BMP entry, which is saved with quality 0. Any
            ' other choice is saved as JPEG at quality 90.
            If Me.SaveFileDialog1.FilterIndex = 2 Then
                iFormat = ltmmCapture_StillFormat_BMP
                iQuality = 0
            Else
                iFormat = ltmmCapture_StillFormat_JPEG444
                iQuality = 90
            End If

            AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
            AxltmmCaptureCtrl1.SaveStillBitmap(Me.SaveFileDialog1.FileName, iFormat, iQuality, 0, 5000)
            AxltmmCaptureCtrl1.StopCapture()
            TALDANEXModule.g_Recording = False
            ' The snapshot, still and record buttons are disabled after the save, and modetimer2
            ' is started with a 500 ms interval.
            RbeStill.Enabled = False
            RbeSnap.Enabled = False
            RbRecord1.Enabled = False
            modetimer2.Interval = 500
            modetimer2.Enabled = True
            Application.DoEvents()
            Button1.Focus()

        Catch ex As Exception
            ' A failed save leaves still mode and tells the user.
            AxltmmCaptureCtrl1.StopCapture()
            MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    Private Sub RbOption_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbOption.Click
        ' Opens the quick-save options modally, then returns focus to Button1.
        Quicksave.ShowDialog()
        Button1.Focus()
    End Sub

    Private Sub RbRecord1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbRecord1.Click

        RecordAVI()
    End Sub

    ''' <summary>
    ''' Prepares and starts capture in the given mode, calling USBRecord first when HideOSD is set.
    ''' If ReadyCapture or StartCapture throws, both are called once more outside any handler, so a
    ''' second failure propagates to the caller. RbStop1 is enabled only after one of the two
    ''' attempts succeeds.
    ''' </summary>
    Public Sub DoCapture(ByVal nMode As Integer)

        If HideOSD = True Then
            USBRecord()
        End If

        Try

            AxltmmCaptureCtrl1.ReadyCapture(nMode)
            AxltmmCaptureCtrl1.StartCapture(nMode)

        Catch ex As Exception
            AxltmmCaptureCtrl1.ReadyCapture(nMode)
            AxltmmCaptureCtrl1.StartCapture(nMode)

        End Try
        RbStop1.Enabled = True
        Err.Clear()
    End Sub


    Private Sub RbStop1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RbStop1.Click

        RecordStop()
    End Sub

    Private Sub RadSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadSetting.Click
        Dim FormRecord As New Recording(Me)
        FormRecord.ShowDialog()
        Button1.Focus()
    End Sub

    ''' <summary>
    ''' Updates the recording status on both this form and MiniControl. With bCompleted False it
    ''' shows the frame rate and the elapsed time in blue as hh : mm : ss; for example, Timehour 1,
    ''' Timemin 5 and Timesec 9 give 01 : 05 : 09. With True, only the colour goes back to black and
    ''' the last text stays.
    ''' </summary>
    Public Sub WriteCaptureStatus(ByVal bCompleted As Boolean)

        If bCompleted = False Then

            Me.lbFramerate.Text = (TALDANEXModule.FrameRateNumber.ToString("0") + "FPS")
            MiniControl.lbFramerate.Text = (TALDANEXModule.FrameRateNumber.ToString("0") + "FPS")
            Me.lbFramerate.ForeColor = Color.RoyalBlue
            MiniControl.lbFramerate.ForeColor = Color.RoyalBlue
            Dim sTime As String
            sTime = Timehour.ToString("00") + " : " + Timemin.ToString("00") + " : " + Timesec.ToString("00")
            Me.lbStatusStrip.Text = (sTime)
            MiniControl.lbStatusStrip.Text = (sTime)
            Me.lbStatusStrip.ForeColor = Color.Blue
            MiniControl.lbStatusStrip.ForeColor = Color.Blue
        Else
            Me.lbStatusStrip.ForeColor = Color.Black
            MiniControl.lbStatusStrip.ForeColor = Color.Black

        End If

    End Sub


    ''' <summary>
    ''' Runs when capture finishes. USBRecStop is called only when HideOSD and CaptureStatus are
    ''' both set, and CaptureStopButton runs only while crop is off.
    ''' </summary>
    Private Sub AxltmmCaptureCtrl1_Complete(ByVal sender As Object, ByVal e As EventArgs) Handles AxltmmCaptureCtrl1.Complete
        If HideOSD = True And CaptureStatus = True Then
            USBRecStop()
        End If
        If CropFilterindex = False Then
            CaptureStopButton()
        End If


        Me.lbStatusStrip.ForeColor = Color.Black
        MiniControl.lbStatusStrip.ForeColor = Color.Black
        ' The display routine is chosen by resolution: FifteenDisplay for SXGA and ThirtyDisplay
        ' for VGA.
        If Resolution = True Then
            FifteenDisplay()
        Else
            ThirtyDisplay()
        End If
        ' Both timers stop and the elapsed-time counters reset to zero, so the next recording's
        ' status in WriteCaptureStatus starts again from 00 : 00 : 00.
        Me.RecordTimer.Enabled = False
        Me.RecordingTimer.Enabled = False
        Me.PlRecording.Hide()
        QuicksaveKey = False
        Time = 0
        Timehour = 0
        Timemin = 0
        Timesec = 0
        TALDANEXModule.MJPEGHigh()
        g_Recording = False

        Me.AxltmmCaptureCtrl1.Show()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs when the control aborts capture. It stops capture, clears g_Recording, warns the user
    ''' and restores the frame rate that matches the resolution: 15 for SXGA, 30 for VGA.
    ''' </summary>
    Private Sub AxltmmCaptureCtrl1_ErrorAbort(ByVal sender As Object, ByVal e As AxLTMMLib._IltmmCaptureCtrlEvents_ErrorAbortEvent) Handles AxltmmCaptureCtrl1.ErrorAbort
        Me.AxltmmCaptureCtrl1.StopCapture()
        g_Recording = False
        MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
        If CropFilterindex = False Then

            CaptureStopButton()
        End If

        If Resolution = True Then
            Me.AxltmmCaptureCtrl1.UseFrameRate = True
            Me.AxltmmCaptureCtrl1.FrameRate = 15
        Else
            Me.AxltmmCaptureCtrl1.UseFrameRate = True
            Me.AxltmmCaptureCtrl1.FrameRate = 30
        End If

        g_Recording = False
        Me.AxltmmCaptureCtrl1.Show()


    End Sub

    Private Sub AxltmmCaptureCtrl1_Progress(ByVal sender As Object, ByVal e As AxLTMMLib._IltmmCaptureCtrlEvents_ProgressEvent) Handles AxltmmCaptureCtrl1.Progress

    End Sub

    ''' <summary>
    ''' A one-shot check: the timer disables itself before doing anything else, so the check runs
    ''' only once. If the control reports fewer than two capture sizes, the handler treats it as a
    ''' USB connection failure.
    ''' </summary>
    Private Sub USBTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles USBTimer.Tick
        USBTimer.Enabled = False
        Dim Count As Integer
        Count = Me.AxltmmCaptureCtrl1.VideoCaptureSizes.Count
        If Count < 2 Then
            Me.AxltmmCaptureCtrl1.Hide()
            ' Once the user confirms, each listed setting is written back to its default under the
            ' current user's key and then read again into module state. The form is then closed,
            ' and g_USB11 is set after the close call.
            If MessageBox.Show("USB 통신에 이상이 있습니다. USB 연결 후 프로그램을 실행해주세요. (USB 1.1은 지원하지 않습니다. USB 2.0으로 연결해주세요.)", "UF-10 Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                Me.AxltmmCaptureCtrl1.StopCapture()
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
                ' Registry values come back as strings and are converted to each module field's
                ' type. The fallback passed to each GetValue call matches the value just written.
                TALDANEXModule.strFolderPath = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CapturePath", "C:\QuavilorTALDANEX\UF10 USB Viewer\AVI"), String)
                TALDANEXModule.TimeLimit = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "LimitofTime", "144000"), String)
                TALDANEXModule.FrameRateNumber = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "RecordFrame", "30"), String), Integer)
                TALDANEXModule.AudioDeviceIndex = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "AuidoDevice", "True"), String), Boolean)
                TALDANEXModule.MPEGQuality = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "SaveQuality", "48"), String), Integer)
                TALDANEXModule.HideOSD = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideOSD", "False"), String), Boolean)
                TALDANEXModule.strKeypath = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "QuickSave", "C:\QuavilorTALDANEX\UF10 USB Viewer\QuickSave"), String)
                TALDANEXModule.SnapshotQual = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Snapshotqual", "15"), String), Integer)
                TALDANEXModule.Resolution = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "OutputSignal", "False"), String), Boolean)
                TALDANEXModule.WindowRatio = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "WindowRatio", "2"), String), Integer)
                TALDANEXModule.PortraitLeftSXGA = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftSXGA", "256"), String), Long)
                TALDANEXModule.PortraitRightSXGA = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightSXGA", "1024"), String), Long)
                TALDANEXModule.PortraitLeftVGA = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropLeftVGA", "140"), String), Long)
                TALDANEXModule.PortraitRightVGA = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropRightVGA", "500"), String), Long)
                TALDANEXModule.PictureRate = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropOption", "1"), String), Integer)
                TALDANEXModule.PortTextWidth = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userwidth", "3"), String), Long)
                TALDANEXModule.PortTextHeight = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "Userheight", "4"), String), Long)
                CropFilterindex = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "CropMode", "False"), String), Boolean)
                TALDANEXModule.HideTime = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "HideTime", "2500"), String), Integer)
                TALDANEXModule.AutoCaptureTime = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLTime", "3600"), String), Integer)
                TALDANEXModule.AutoCaptureFrame = CType(CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\TALDANEX_UF10\", "TLInterval", "5"), String), Integer)
                Me.Close()
                g_USB11 = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles the control panels. ControlIndex False means they are shown, so a click in that
    ''' state hides them and sets the flag.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        If TALDANEXModule.ControlIndex = False Then
            TALDANEXModule.ControlIndex = True
            ControlHide()
            Button1.Focus()
        Else

            ControlShow()
            TALDANEXModule.ControlIndex = False
            Button1.Focus()
        End If
    End Sub

    Private Sub RBVGA2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RBVGA2.Click

        ' Ribbon counterpart of the VGA menu handler; it also returns focus to Button1 afterwards.
        If TALDANEXModule.Resolution = True Then

            ResolutionVGA()

            Me.lbResolution.Text = "VGA"
            Me.lbFramerate.Text = "30FPS"
            MiniControl.lbFramerate.Text = "30FPS"
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.None
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            Button1.Focus()
        Else

        End If
    End Sub

    Private Sub RBSXGAR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RBSXGAR.Click

        ' Ribbon counterpart of the SXGA menu handler; it also returns focus to Button1
        ' afterwards.
        If TALDANEXModule.Resolution = False Then

            ResolutionSXGA()

            Me.lbResolution.Text = "SXGA"
            Me.lbFramerate.Text = "15FPS"
            MiniControl.lbFramerate.Text = "15FPS"
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.None
            Me.AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            Button1.Focus()
        Else

        End If
    End Sub

    Private Sub MenuPanel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuPanel.Click

        ' Shows or hides RadPanel1, docked at the top, according to PanelIndex. The capture
        ' control is re-docked to Fill each time, so it resizes into the space the panel frees or
        ' takes.
        If TALDANEXModule.PanelIndex = True Then
            RadPanel1.Hide()
            RadPanel1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            MenuPanel.Checked = False
            TALDANEXModule.PanelIndex = False
            MenuPanel.Checked = False
        Else
            MenuPanel.Checked = True
            Me.RadPanel1.Dock = DockStyle.Top
            AxltmmCaptureCtrl1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            Me.RadPanel1.Show()
            MenuPanel.Checked = True
            TALDANEXModule.PanelIndex = True
        End If
    End Sub

    ''' <summary>
    ''' While recording, only the stop controls stay enabled. MiniControl gets the same change
    ''' through RecordButton.
    ''' </summary>
    Public Sub CaptureButton()
        StopAVISToolStripMenuItem.Enabled = True
        RbStop1.Enabled = True
        ClipBoardBToolStripMenuItem.Enabled = False
        QuickSaveQToolStripMenuItem.Enabled = False
        StillImageTToolStripMenuItem.Enabled = False
        RecordAVICToolStripMenuItem.Enabled = False
        AutoCapToolStripMenuItem.Enabled = False
        PrintPToolStripMenuItem.Enabled = False
        ' The crop menu item is disabled as well, so the crop filter cannot be toggled during a
        ' recording.
        PoToolStripMenuItem.Enabled = False
        InputSXGA15Tool.Enabled = False
        InputVGA30Tool.Enabled = False
        CaptureOptionCToolStripMenuItem.Enabled = False
        QuickSaveOptionQToolStripMenuItem.Enabled = False
        PortraitOptionPToolStripMenuItem.Enabled = False
        AboutTALDANEX8ToolStripMenuItem.Enabled = False
        RBVGA2.Enabled = False
        RBSXGAR.Enabled = False
        RbeSnap.Enabled = False
        RbeStill.Enabled = False
        RbOption.Enabled = False
        RbRecord1.Enabled = False
        RadSetting.Enabled = False

        MiniControl.RecordButton()
    End Sub

End Class
