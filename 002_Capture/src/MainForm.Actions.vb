' Drives the main window of a capture program: a single-instance entry point, switching the
' capture control between a full-screen view and a framed window, and saving stills and AVI
' recordings through that control. Shared flags such as g_FullMode and g_Recording carry the
' state; FullScreen and ExitFullScreen toggle the view, and the save and record routines read the
' flags to place their on-screen panels. Both still saves start the control in still mode, save,
' stop it, and then arm modetimer2 for 500 ms. RecordAVI instead allocates a target file before
' calling DoCapture. Closing the form releases the device library and writes settings to the
' registry.
Imports System.Threading
Imports LMVCropLib
Imports LTMMLib
Imports System.Threading.Thread
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing
Imports System
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Security.AccessControl
Imports System.Drawing.Printing
Imports Microsoft.Win32


Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    <STAThread()>
    Shared Sub main()
        Dim createdNew As Boolean
        ' The process asks for initial ownership of a named system mutex, and createdNew reports
        ' whether this process made it. A second copy finds the name taken, gets False, and only
        ' shows a warning.
        Dim mtx As New System.Threading.Mutex(True, "MyMutex", createdNew)
        If createdNew Then
            Call SplashScreen1.Show()
            Application.EnableVisualStyles()
            ' Pumps pending messages so the splash screen can paint before the main form is built.
            Application.DoEvents()
            Dim DummyStrArray() As String
            Dim Unlock As UnlockSupport = New UnlockSupport
            DummyStrArray = New String() {}
            Application.Run(New MainForm)
            ' This is reached only after Application.Run returns, so the mutex stays held for the
            ' whole life of the main form.
            mtx.ReleaseMutex()
        Else
            MessageBox.Show("프로그램이 이미 실행 중입니다.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub


    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the device library and writes settings to the registry once the form has
        ' closed. FormClosing makes the same calls before this.
        etLib2_Release()
        RegistryMake()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The FormClosing that Application.Exit below raises again returns at once.
        Static closing As Boolean
        If closing Then Exit Sub
        closing = True
        etLib2_Release()
        done = False
        ' An active capture is stopped before settings are saved and the application exits.
        If CaptureStatus Then
            USBRecStop()
        End If

        RegistryMake()
        Application.Exit()
    End Sub
    Sub FullScreen()
        ' A HideTime of zero means the control-hiding timer is never started for full screen.
        If HideTime = 0 Then
            ControlTimer.Enabled = False
        End If
        If g_FullMode = False Then
            Me.WindowState = FormWindowState.Normal
            Me.Select()
            RadPanel1.Hide()
            MenuStrip1.Hide()
            StatusStrip1.Hide()
            Dim screen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.FromControl(Me)
            ' The form is hidden while its border and bounds change to cover the whole screen
            ' under it, and shown again once the layout is done.
            FormBorderStyle = FormBorderStyle.None
            g_PrimaryWidth = screen.Bounds.Width
            g_PrimaryHeight = screen.Bounds.Height
            Me.Hide()
            Me.Bounds = screen.Bounds
            AxltmmCaptureCtrl1.Hide()
            AxltmmCaptureCtrl1.BackColor = Color.Black
            AxltmmCaptureCtrl1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Width = g_PrimaryWidth
            AxltmmCaptureCtrl1.Height = g_PrimaryHeight
            AxltmmCaptureCtrl1.Left = 0
            AxltmmCaptureCtrl1.Top = 0
            ' g_DisplayMode values 1 to 4 choose the video sizing mode, and ExitFullScreen repeats
            ' the same table. Any other value leaves the current mode unchanged.
            Select Case g_DisplayMode
                Case 1
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(4, ltmmSizeMode)
                Case 2
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(2, ltmmSizeMode)
                Case 3
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = ltmmSizeMode.ltmmFit
                Case 4
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = ltmmSizeMode.ltmmStretchToWindow
            End Select
            Me.Show()
            Me.TopMost = False
            AxltmmCaptureCtrl1.Show()
            g_FullMode = True
            ControlIndex = False
            Timer1.Enabled = True
            If ControlIndex <> True Then
                controlF3 = True
            Else
                controlF3 = False
            End If
            ' When the hide timer is started, the cursor position is stored in the capture
            ' control's coordinates as XPosi and YPosi.
            If ControlIndex <> True Then
                ControlHideTime = True
                If HideTime = 0 Then
                    ControlTimer.Enabled = False
                Else
                    ControlTimer.Enabled = False
                    ControlTimer.Interval = HideTime
                    ControlTimer.Enabled = True
                    Dim Maxpt = AxltmmCaptureCtrl1.PointToClient(Cursor.Position)
                    XPosi = Maxpt.X
                    YPosi = Maxpt.Y
                End If
            End If

            ' The mini control bar is pinned to the top-right corner. For example, with screen
            ' bounds ending at x 1920, its left edge is at 1754.
            MiniControl.Left = Me.Bounds.Right - 166
            MiniControl.Top = Me.Bounds.Top
            MiniControl.MiniControlShow()

            If g_Recording Then
                ' The recording indicator sits 36 px in from the left edge, with its top 68 px
                ' above the bottom edge. On a 1080-pixel-high control at Top 0, that puts its top
                ' at 1012.
                PlRecording.Left = AxltmmCaptureCtrl1.Left + 36
                PlRecording.Top = AxltmmCaptureCtrl1.Top + AxltmmCaptureCtrl1.Height - 32 - 36
                RecordingTimer.Enabled = True
                tagrecord = True
            End If

        Else

        End If
    End Sub

    Sub ExitFullScreen()

        If g_FullMode Then

            Dim screen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.FromControl(Me)
            g_PrimaryHeight = screen.Bounds.Height
            g_PrimaryWidth = screen.Bounds.Width
            Me.Hide()
            ' The form first takes the screen bounds, so Bounds.Left and Bounds.Top below still
            ' refer to the screen when the window is centred.
            Me.Bounds = screen.Bounds
            FormBorderStyle = FormBorderStyle.Sizable
            RadPanel1.Show()
            MenuStrip1.Show()
            StatusStrip1.Show()
            AxltmmCaptureCtrl1.BackColor = Color.Black
            AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            ' The window is 658 px wide, and 660 or 628 px high depending on Resolution.
            If Resolution Then
                Me.Width = 630 + 28
                Me.Height = 692 - 32
            Else
                Me.Width = 630 + 28
                Me.Height = 660 - 32
            End If

            ' Centres the window using fixed half-sizes. On a 1920×1080 screen at the origin, this
            ' gives Left 637 and Top 234.
            Me.Left = Me.Bounds.Left + (g_PrimaryWidth / 2) - 323
            Me.Top = Me.Bounds.Top + (g_PrimaryHeight / 2) - 306


            Me.TopMost = False
            AxltmmCaptureCtrl1.Hide()

            Select Case g_DisplayMode
                Case 1
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(4, ltmmSizeMode)
                Case 2
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(2, ltmmSizeMode)
                Case 3
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = ltmmSizeMode.ltmmFit
                Case 4
                    AxltmmCaptureCtrl1.VideoWindowSizeMode = ltmmSizeMode.ltmmStretchToWindow
            End Select
            AxltmmCaptureCtrl1.Show()

            g_FullMode = False
            ' Restores ControlIndex as the opposite of controlF3, which FullScreen set when it
            ' entered.
            If controlF3 <> True Then
                ControlIndex = True
            Else
                ControlIndex = False
            End If

            ' Leaving full screen stops the indicator timers and hides the recording panel, which
            ' is only shown in full screen.
            Timer1.Enabled = False
            RecordingTimer.Enabled = False
            PlRecording.Hide()

            Me.Show()

        Else

        End If

    End Sub

    Sub QuickSaveFunc()
        Dim TimeGet As SYSTEMTIME = Nothing
        GetLocalTime(TimeGet)
        ' RecordAVI sets QuicksaveKey to True, so after it has run a quick save does nothing until
        ' the flag is cleared.
        If QuicksaveKey = True Then

        Else
            ' The "saving" panel goes at the bottom-left in full screen, using the same offsets as
            ' the recording indicator, and near the top-right corner in the windowed view.
            If g_FullMode Then
                PanelQuick.Left = AxltmmCaptureCtrl1.Left + 36
                PanelQuick.Top = AxltmmCaptureCtrl1.Top + AxltmmCaptureCtrl1.Height - 32 - 36
            Else
                PanelQuick.Left = AxltmmCaptureCtrl1.Right - 175
                PanelQuick.Top = AxltmmCaptureCtrl1.Top + 15
            End If
            PanelQuick.Show()
            Dim QuaSave As Integer = SnapshotQual
            Try
                Dim focusName As String
                ' The file name is a 14-digit local timestamp (four-digit year, then two digits
                ' each for month, day, hour, minute and second) followed by .jpg. Two saves within
                ' the same second get the same name.
                focusName = "" + TimeGet.wYear.ToString("0000") + TimeGet.wMonth.ToString("00") + TimeGet.wDay.ToString("00") + TimeGet.wHour.ToString("00") + TimeGet.wMinute.ToString("00") + TimeGet.wSecond.ToString("00") + ".jpg"

                Dim strPath As String
                strPath = strKeypath + "\\" + focusName
                ' The target folder is created on first use, so saving does not fail just because
                ' the folder is missing.
                If Directory.Exists(strKeypath) Then

                Else
                    Directory.CreateDirectory(strKeypath)

                End If

                AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
                AxltmmCaptureCtrl1.SaveStillBitmap(strPath, ltmmCapture_StillFormat_JPEG444, QuaSave, 0, -1)
                AxltmmCaptureCtrl1.StopCapture()
                ' After the still is taken, the button state is reset, and modetimer2 fires once
                ' 500 ms have passed.
                g_Recording = False
                QuickSaveDisable()
                modetimer2.Interval = 500
                modetimer2.Enabled = True
                System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception
                ' A failed save leaves still mode, hides the panel and tells the user.
                AxltmmCaptureCtrl1.StopCapture()
                PanelQuick.Hide()
                MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    Sub StillImage()
        Dim stillFormat As Integer
        Dim JpegQuality As Integer
        SaveFileDialog1.Filter = "JPEG (*.jpg)|*.jpg |Window BMP (*.bmp)|*.bmp"
        Try

            ' Cancelling the dialog exits quietly without touching the capture control.
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Err.Clear()
                Exit Sub
            End If
            ' FilterIndex is 1-based. Index 2 is the BMP entry and saves with quality 0; any other
            ' choice saves JPEG at quality 90.
            If SaveFileDialog1.FilterIndex = 2 Then
                stillFormat = ltmmCapture_StillFormat_BMP
                JpegQuality = 0
            Else
                stillFormat = ltmmCapture_StillFormat_JPEG444
                JpegQuality = 90
            End If

            AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
            AxltmmCaptureCtrl1.SaveStillBitmap(SaveFileDialog1.FileName, stillFormat, JpegQuality, 0, 5000)
            AxltmmCaptureCtrl1.StopCapture()
            g_Recording = False
            ' The still, snapshot and record buttons stay disabled until modetimer2 runs 500 ms
            ' later.
            RbeStill.Enabled = False
            RbeSnap.Enabled = False
            RbRecord1.Enabled = False
            modetimer2.Interval = 500
            modetimer2.Enabled = True
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' A failed save leaves still mode (a recording goes on) and tells the user.
            If Not g_Recording Then AxltmmCaptureCtrl1.StopCapture()
            MessageBox.Show("저장에 실패하였습니다. 하드디스크 용량을 체크해보세요.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Sub RecordAVI()

        Dim TimeGet As SYSTEMTIME = Nothing
        Dim SourceFocus = False
        GetLocalTime(TimeGet)
        Dim iResults, k As Integer
        Dim strDeviceName As String
        QuicksaveKey = True
        ' A call made while a recording is already running does nothing.
        If g_Recording = False Then
            Time = 0
            Timehour = 0
            Timemin = 0

            Dim FileName As String = ""
            ' The recording name has ten digits (month, day, hour, minute, second) and no year. It
            ' is prefixed with UF10_ and saved as an .avi in strFolderPath.
            FileName = "" + TimeGet.wMonth.ToString("00") + TimeGet.wDay.ToString("00") + TimeGet.wHour.ToString("00") + TimeGet.wMinute.ToString("00") + TimeGet.wSecond.ToString("00")

            ' g_Recording is set before the target is allocated, so the RecordStop in the catch
            ' below sees a recording to undo.
            g_Recording = True
            AxltmmCaptureCtrl1.TargetFile = strFolderPath + "\UF10_" + FileName + ".avi"

            Try
                ' Allocating the target is where a folder without write permission fails. In that
                ' case the recording is undone and the user is told to pick another folder or
                ' raise permissions.
                AxltmmCaptureCtrl1.AllocTarget(1)

            Catch ex As Exception
                ' The recording that did not start is undone as by Stop.
                RecordStop()
                MessageBox.Show("해당 폴더에 저장 권한이 없습니다. 권한을 올려서 재접속하거나, 다른 폴더에 저장하길 권장합니다.", "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

            ' Recording UI and the elapsed-time counter start only after the target file has been
            ' allocated.
            CaptureButton()
            RecordTimer.Enabled = True
            Time = 0
            Timesec = 0
            Timemin = -1
            Timehour = 0

            Try
                ' The control stays hidden while capture settings change. The block after the
                ' capture setup shows it again.
                AxltmmCaptureCtrl1.Hide()


                If SourceFocus = False Then

                    ' With audio enabled, capture uses the first audio device and the compressor
                    ' at MAdpcm_index, with MasterStream 1 and DoCapture(1). Without audio, it
                    ' uses MasterStream 0 and DoCapture(2).
                    If AudioDeviceIndex Then

                        ' Capture length is capped by TimeLimit, and the frame rate is fixed to
                        ' FrameRateNumber. That rate is shown, with no decimals, on both the main
                        ' and mini labels.
                        AxltmmCaptureCtrl1.TimeLimit = TimeLimit
                        AxltmmCaptureCtrl1.UseTimeLimit = True
                        AxltmmCaptureCtrl1.FrameRate = FrameRateNumber
                        AxltmmCaptureCtrl1.UseFrameRate = True
                        lbFramerate.Width = 45
                        lbFramerate.ForeColor = Color.RoyalBlue
                        lbFramerate.Text = FrameRateNumber.ToString("0") + "FPS"
                        MiniControl.lbFramerate.Text = FrameRateNumber.ToString("0") + "FPS"
                        MiniControl.lbFramerate.ForeColor = Color.RoyalBlue
                        iResults = AxltmmCaptureCtrl1.AudioDevices.Count
                        If iResults > 0 Then
                            For k = 0 To iResults - 1
                                strDeviceName = AxltmmCaptureCtrl1.AudioDevices.Item(k).FriendlyName
                            Next k
                        End If

                        AxltmmCaptureCtrl1.AudioDevices.Item(0).Selected = True
                        AxltmmCaptureCtrl1.AudioCompressors.Item(MAdpcm_index).Selected = True

                        AxltmmCaptureCtrl1.MasterStream = 1

                        DoCapture(1)


                    Else
                        AxltmmCaptureCtrl1.TimeLimit = TimeLimit
                        AxltmmCaptureCtrl1.UseTimeLimit = True
                        AxltmmCaptureCtrl1.FrameRate = FrameRateNumber
                        AxltmmCaptureCtrl1.UseFrameRate = True
                        lbFramerate.Width = 45
                        lbFramerate.ForeColor = Color.RoyalBlue
                        lbFramerate.Text = FrameRateNumber.ToString("0") + "FPS"
                        MiniControl.lbFramerate.Text = FrameRateNumber.ToString("0") + "FPS"
                        MiniControl.lbFramerate.ForeColor = Color.RoyalBlue
                        AxltmmCaptureCtrl1.MasterStream = 0
                        DoCapture(2)

                    End If


                End If

            Catch ex As Exception
                ' A capture that did not start is undone as by Stop, and the user is told.
                RecordStop()
                AxltmmCaptureCtrl1.Show()
                MessageBox.Show(ex.Message, "UF-10 Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

            Try

                Dim mpegq As Integer = MPEGQuality
                ' The MPEG quality setting is written to the device library after capture has
                ' started.
                iResults = etLib2_RegWrite(58, 1, mpegq)
                ' The control hidden before capture setup is shown again here, or in the catch
                ' when the write throws.
                AxltmmCaptureCtrl1.Show()

            Catch ex As Exception
                AxltmmCaptureCtrl1.Show()
            End Try

            ' In full screen, the recording indicator is placed and its timer started, just as
            ' FullScreen does when it is entered during a recording.
            If g_FullMode Then
                PlRecording.Left = AxltmmCaptureCtrl1.Left + 36
                PlRecording.Top = AxltmmCaptureCtrl1.Top + AxltmmCaptureCtrl1.Height - 32 - 36
                RecordingTimer.Enabled = True
                tagrecord = True
            Else

            End If
        Else

        End If

    End Sub


End Class
