' Handlers and helpers on the main capture form that keep its menus, ribbon buttons and the
' floating MiniControl window in step with the capture state. CaptureStopButton, QuickSaveEnable,
' QuickSaveDisable and ModeChange set which controls are enabled, and ModeChange also adds or
' removes the crop video processor on the capture control. Auto-hiding of MiniControl in full mode
' works through flags in TALDANEXModule: ControlTimer hides it, the capture control's mouse-move
' handler brings it back, and Timer1 keeps sampling the cursor position that both handlers compare
' against. The DeviceTest methods run single control calls on the UI thread, and RSRead and the
' USB record methods send I2C traffic through the etLib2 functions.
#Region " Imports "

Imports System.Security.Cryptography
Imports AxLTMMLib
Imports System.Threading
Imports System.Runtime.InteropServices.Marshal

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Menu -> View -> Toolbar "

#End Region

    Public Sub CaptureStopButton()

        ' Once recording has stopped, Stop is the only action left disabled, and MiniControl is
        ' told to show the same state.
        StopAVISToolStripMenuItem.Enabled = False    'Stop
        RbStop1.Enabled = False

        ClipBoardBToolStripMenuItem.Enabled = True       'Clip Board
        QuickSaveQToolStripMenuItem.Enabled = True       'Quick Save
        StillImageTToolStripMenuItem.Enabled = True
        RecordAVICToolStripMenuItem.Enabled = True       'Record
        AutoCapToolStripMenuItem.Enabled = True          'Auto Capture
        PrintPToolStripMenuItem.Enabled = True
        PoToolStripMenuItem.Enabled = True
        InputSXGA15Tool.Enabled = True
        InputVGA30Tool.Enabled = True
        CaptureOptionCToolStripMenuItem.Enabled = True
        OptionOToolStripMenuItem.Enabled = True
        QuickSaveOptionQToolStripMenuItem.Enabled = True
        PortraitOptionPToolStripMenuItem.Enabled = True
        AboutTALDANEX8ToolStripMenuItem.Enabled = True
        RBVGA2.Enabled = True
        RBSXGAR.Enabled = True
        RbeSnap.Enabled = True
        RbeStill.Enabled = True
        RbOption.Enabled = True
        RbRecord1.Enabled = True
        RadSetting.Enabled = True
        ' MiniControl gets the same stopped state, so both windows offer the same actions.
        MiniControl.Stopbutton()
    End Sub

    ''' <summary>
    ''' Re-enables capture controls after a quick save. Which ones depends on CropFilterindex, the
    ''' flag that ModeChange reads to choose portrait crop mode.
    ''' </summary>
    Public Sub QuickSaveEnable()


        If CropFilterindex = False Then
            RBVGA2.Enabled = True
            RBSXGAR.Enabled = True
            RbFullScreen.Enabled = True
            RbeSnap.Enabled = True
            RbeStill.Enabled = True
            RbOption.Enabled = True
            RbRecord1.Enabled = True
        Else
            RBVGA2.Enabled = False
            RBSXGAR.Enabled = False
            RbFullScreen.Enabled = False
            RbeSnap.Enabled = True
            RbeStill.Enabled = True
            RbOption.Enabled = True
            RbRecord1.Enabled = False
        End If

        MiniControl.Stopbutton()

    End Sub

    ''' <summary>
    ''' Disables the same seven buttons that QuickSaveEnable restores, whatever the crop mode, and
    ''' puts MiniControl in its recording state. The two calls are meant to be used as a pair.
    ''' </summary>
    Public Sub QuickSaveDisable()

        RBVGA2.Enabled = False
        RBSXGAR.Enabled = False
        RbFullScreen.Enabled = False
        RbeSnap.Enabled = False
        RbeStill.Enabled = False
        RbOption.Enabled = False
        RbRecord1.Enabled = False
        MiniControl.RecordButton()

    End Sub

    ''' <summary>
    ''' ControlIndex set to True means the user has hidden MiniControl by hand. The mouse-move and
    ''' ControlTimer handlers check it and leave MiniControl alone while it is set.
    ''' </summary>
    Private Sub ToolRemoteControl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If TALDANEXModule.ControlIndex = False Then
            TALDANEXModule.ControlIndex = True
            ControlHide()
        Else
            ControlShow()
            TALDANEXModule.ControlIndex = False
        End If
    End Sub

    ''' <summary>
    ''' Time counts ticks, and Timesec is Time Mod 60. Example: when Time goes from 59 to 60 at the
    ''' end of a tick, Timesec becomes 0. On the next tick Timemin is incremented before formatting,
    ''' so 00:00:59 becomes 00:01:00. When Timemin reaches 60, it is reset and Timehour is
    ''' incremented.
    ''' </summary>
    Private Sub RecordTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordTimer.Tick
        If (Timesec = 0) Then
            Timesec = 0
            Timemin += 1
        End If


        If (Timemin = 60) Then
            Timemin = 0
            Timehour += 1
        End If


        ' The same text goes to the label on this form and to the one on MiniControl, so both show
        ' the same time.
        Dim myString As String = Timehour.ToString("00") & " : " & Timemin.ToString("00") & " : " & Timesec.ToString("00")

        lbStatusStrip.Text = myString
        MiniControl.lbStatusStrip.Text = myString
        lbStatusStrip.ForeColor = Color.Blue
        MiniControl.lbStatusStrip.ForeColor = Color.Blue
        Time += 1
        Timesec = Time Mod 60

    End Sub


    ''' <summary>
    ''' Sends three one-byte writes to I2C address &amp;H98, page 1, sub-address 0. USBRecStop sends
    ''' the same sequence except for the middle byte (&amp;H64 here, &amp;H65 there), so the order
    ''' of the three writes must stay as it is.
    ''' </summary>
    Public Sub USBRecord()
        Dim adrs As Integer = &H98
        Dim page As Integer = 1
        Dim DLen As Integer = 1
        Dim Buff_i As Integer = &H0
        Dim Buff_c As Integer = &HA0
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)

        Buff_c = &H64
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)

        Buff_c = &HAF
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)


    End Sub
    Public Sub USBRecStop()
        Dim adrs As Integer = &H98
        Dim page As Integer = 1
        Dim DLen As Integer = 1
        Dim Buff_i As Integer = &H0
        Dim Buff_c As Integer = &HA0
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)

        Buff_c = &H65
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)

        Buff_c = &HAF
        RSWrite(adrs, page, Buff_i, DLen, Buff_c)


    End Sub

    ''' <summary>
    ''' Preview is turned off first and back on at the end, so the change to the video processor
    ''' chain happens while preview is stopped.
    ''' </summary>
    Public Sub ModeChange()

        Dim CapVP As LMVCropLib.LMVCrop
        Dim index As Integer

        AxltmmCaptureCtrl1.Preview = False

        ' Crop mode fixes the display to size mode 2 (g_DisplayMode 2) and disables the other
        ' window-size items and both input resolutions, so the user cannot leave that layout.
        If CropFilterindex Then
            PoToolStripMenuItem.Checked = True
            AxltmmCaptureCtrl1.VideoWindowSizeMode = CType(2, LTMMLib.ltmmSizeMode)
            ToolStripMenuItem3.Checked = True
            FitToWindowTToolStripMenuItem.Checked = False
            StretchToWindowSToolStripMenuItem.Checked = False
            ToolStripMenuItem2.Checked = False
            g_DisplayMode = 2
            ToolStripMenuItem3.Enabled = False
            FitToWindowTToolStripMenuItem.Enabled = False
            StretchToWindowSToolStripMenuItem.Enabled = False
            ToolStripMenuItem2.Enabled = False

            InputSXGA15Tool.Enabled = False
            InputVGA30Tool.Enabled = False

            RecordAVICToolStripMenuItem.Enabled = False    'Record
            StopAVISToolStripMenuItem.Enabled = False      'Stop
            AutoCapToolStripMenuItem.Enabled = False       'Auto Capture
            PrintPToolStripMenuItem.Enabled = False
            PortraitOptionPToolStripMenuItem.Enabled = False
            RBVGA2.Enabled = False
            RBSXGAR.Enabled = False
            RbFullScreen.Enabled = False
            RbRecord1.Enabled = False
            RbStop1.Enabled = False

            ' Looks up the crop processor by its device moniker string and inserts it at position
            ' 0 of the selected processors.
            index = AxltmmCaptureCtrl1.VideoProcessors.Find _
                    ("@device:sw:{E526D606-22E7-494C-B81E-AC0A94BFE603}" & _
                     "\{E2B7DB25-38C5-11D5-91F6-00104BDB8FF9}")

            AxltmmCaptureCtrl1.SelectedVideoProcessors.Add(AxltmmCaptureCtrl1.VideoProcessors.Item(index), 0)

            ' GetSubObject returns the selected processor, which is used as an LMVCrop so its crop
            ' edges can be set.
            CapVP = AxltmmCaptureCtrl1.GetSubObject(ltmmPlay_Object_SelVideoProcessor)
            CapVP.Enabled = True
            If TALDANEXModule.Resolution Then
                ' The crop keeps the full frame height of the active input (1024 rows for SXGA,
                ' 480 for VGA). Only the left and right edges come from TALDANEXModule.
                CapVP.Left = TALDANEXModule.PortraitLeftSXGA
                CapVP.Right = TALDANEXModule.PortraitRightSXGA
                CapVP.Top = 0
                CapVP.Bottom = 1024
            Else
                CapVP.Left = TALDANEXModule.PortraitLeftVGA
                CapVP.Right = TALDANEXModule.PortraitRightVGA
                CapVP.Top = 0
                CapVP.Bottom = 480
            End If

        Else


            ToolStripMenuItem3.Enabled = True
            FitToWindowTToolStripMenuItem.Enabled = True
            StretchToWindowSToolStripMenuItem.Enabled = True
            ToolStripMenuItem2.Enabled = True

            InputSXGA15Tool.Enabled = True
            InputVGA30Tool.Enabled = True

            RecordAVICToolStripMenuItem.Enabled = True     'Record
            StopAVISToolStripMenuItem.Enabled = False      'Stop
            AutoCapToolStripMenuItem.Enabled = True        'Auto Capture
            PrintPToolStripMenuItem.Enabled = True
            PortraitOptionPToolStripMenuItem.Enabled = True
            RBVGA2.Enabled = True
            RBSXGAR.Enabled = True
            RbFullScreen.Enabled = True
            RbRecord1.Enabled = True
            RbStop1.Enabled = False

            ' RemoveAll clears every selected processor, not only the crop processor.
            AxltmmCaptureCtrl1.SelectedVideoProcessors.RemoveAll()
            PoToolStripMenuItem.Checked = False
        End If


        AxltmmCaptureCtrl1.Preview = True
    End Sub

    ''' <summary>
    ''' Bus 2 is selected before every read, so the read goes to that bus even if another bus was
    ''' selected before. The library's return code is passed back unchanged.
    ''' </summary>
    Public Function RSRead(ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, ByRef pSubAddr As Byte, _
                 ByVal DataLen As Integer, ByRef pValue As Byte) As Integer


        TALDANEXModule.etLib2_SelectI2cBus(2, 0)

        Return TALDANEXModule.etLib2_I2cRead(I2cAddr, SubAddrLen, pSubAddr, DataLen, pValue)

    End Function

    Delegate Sub DeviceTestCallback()

    Private Sub DeviceTest()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.AxltmmCheck.InvokeRequired Then
            ' Invoke blocks until the UI thread has run the delegate. The delegate points back to
            ' this same method, so on that thread the call takes the Else branch. This method
            ' checks AxltmmCheck, while DeviceTest2 to DeviceTest4 check AxltmmCaptureCtrl1.
            Dim d As New DeviceTestCallback(AddressOf DeviceTest)
            Me.Invoke(d, New Object() {})
        Else
            AxltmmCheck.VideoDevices.Refresh()
        End If
    End Sub

    Delegate Sub DeviceTestCallback2()

    Private Sub DeviceTest2()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.AxltmmCaptureCtrl1.InvokeRequired Then
            Dim d As New DeviceTestCallback2(AddressOf DeviceTest2)
            Me.Invoke(d, New Object() {})
        Else
            AxltmmCaptureCtrl1.VideoDevices.Refresh()
        End If
    End Sub

    Delegate Sub DeviceTestCallback3()

    Private Sub DeviceTest3()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.AxltmmCaptureCtrl1.InvokeRequired Then
            Dim d As New DeviceTestCallback3(AddressOf DeviceTest3)
            Me.Invoke(d, New Object() {})
        Else
            AxltmmCaptureCtrl1.Hide()
        End If
    End Sub

    Delegate Sub DeviceTestCallback4()

    Private Sub DeviceTest4()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.AxltmmCaptureCtrl1.InvokeRequired Then
            Dim d As New DeviceTestCallback4(AddressOf DeviceTest4)
            Me.Invoke(d, New Object() {})
        Else
            AxltmmCaptureCtrl1.StopCapture()
        End If
    End Sub

    Delegate Sub DeviceTestCallback5()

    Private Sub DeviceTest5()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            ' The form checks itself here because Close must run on the thread that owns the form.
            Dim d As New DeviceTestCallback5(AddressOf DeviceTest5)
            Me.Invoke(d, New Object() {})
        Else
            Me.Close()

        End If
    End Sub

    Private Sub AxltmmCaptureCtrl1_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxLTMMLib._IltmmCaptureCtrlEvents_MouseMoveEvent) Handles AxltmmCaptureCtrl1.MouseMoveEvent

        Dim CXposi As Integer
        Dim CYposi As Integer

        CXposi = CInt(e.x)
        CYposi = CInt(e.y)

        ' A HideTime of 0 turns auto-hide off: ControlTimer is stopped and MiniControl is never
        ' shown again by mouse movement.
        If TALDANEXModule.HideTime = 0 Then
            ControlTimer.Enabled = False
        Else

            ' A move counts only when both x and y differ from the last sampled position. A purely
            ' horizontal or purely vertical move does not bring MiniControl back.
            If CXposi <> XPosi And CYposi <> YPosi Then
                ' MiniControl is shown again only in full mode, only when the user has not hidden
                ' it by hand, and only when ControlTimer was the one that hid it (ForceHide).
                If g_FullMode And Not (TALDANEXModule.ControlIndex) And TALDANEXModule.ForceHide Then
                    ControlShow()
                    TALDANEXModule.controlF3 = True
                    ' Turning the timer off and on again restarts its countdown. The new interval
                    ' is HideTime in milliseconds.
                    ControlTimer.Enabled = False
                    ControlTimer.Interval = TALDANEXModule.HideTime
                    ControlTimer.Enabled = True
                    TALDANEXModule.ControlIndex = False
                Else
                End If
            Else
            End If
        End If
    End Sub


    ''' <summary>
    ''' Outside full mode the timer stops itself, but the rest of the handler still runs on this
    ''' tick.
    ''' </summary>
    Private Sub ControlTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlTimer.Tick

        Dim pt As System.Drawing.Point

        If Not g_FullMode Then
            ControlTimer.Enabled = False
        End If

        ' ControlHideTime skips one tick after each hide. After a mouse move restarts the timer,
        ' the first tick finds ControlHideTime True and only clears it. MiniControl is hidden on
        ' the second tick, so it stays visible for about two intervals.
        If Not TALDANEXModule.ControlHideTime Then
            If g_FullMode And Not TALDANEXModule.ControlIndex Then

                TALDANEXModule.ForceHide = True

                ControlHide()
                ' The cursor position is saved at the moment of hiding, so a mouse-move event at
                ' that same spot does not show MiniControl again right away.
                pt = AxltmmCaptureCtrl1.PointToClient(Cursor.Position)
                XPosi = pt.X
                YPosi = pt.Y
                TALDANEXModule.controlF3 = False
                ControlTimer.Enabled = False
                TALDANEXModule.ControlHideTime = True
            Else
                TALDANEXModule.ControlHideTime = False
            End If
        Else
            TALDANEXModule.ControlHideTime = False
        End If
    End Sub

    ''' <summary>
    ''' Hiding MiniControl always clears controlF3 as well.
    ''' </summary>
    Public Sub ControlHide()
        ' controlF3 tracks whether MiniControl is shown, and ControlShow and ControlHide are the
        ' places that keep the two in step.
        MiniControl.Hide()
        TALDANEXModule.controlF3 = False
    End Sub

    Public Sub ControlShow()
        MiniControl.Show()
        TALDANEXModule.controlF3 = True
    End Sub

    ''' <summary>
    ''' Keeps XPosi and YPosi updated with the cursor position in the capture control's client
    ''' coordinates. The mouse-move handler compares against them.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim pt As System.Drawing.Point
        pt = AxltmmCaptureCtrl1.PointToClient(Cursor.Position)
        XPosi = pt.X
        YPosi = pt.Y
    End Sub

    Private Sub HidePlOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HidePlOption.Click

        HidePanel.ShowDialog()

    End Sub

    ''' <summary>
    ''' The four size buttons differ only in the WindowRatio value they store (1 to 4) before
    ''' calling ViewMode. Each one then moves focus to Button1.
    ''' </summary>
    Private Sub btn50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn50.Click
        TALDANEXModule.WindowRatio = 1
        ViewMode()
        Button1.Focus()
    End Sub

    Private Sub btn100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn100.Click
        TALDANEXModule.WindowRatio = 2
        ViewMode()
        Button1.Focus()
    End Sub

    Private Sub btnFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFit.Click
        TALDANEXModule.WindowRatio = 3
        ViewMode()
        Button1.Focus()
    End Sub

    Private Sub btnStretch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStretch.Click
        TALDANEXModule.WindowRatio = 4
        ViewMode()
        Button1.Focus()
    End Sub

    Private Sub btnTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTool.Click


        ' PanelIndex records whether RadPanel1 is shown, and MenuPanel.Checked is kept equal to it
        ' in both branches.
        If TALDANEXModule.PanelIndex = True Then

            RadPanel1.Hide()
            RadPanel1.Dock = DockStyle.None
            ' Setting Dock to None and then back to Fill forces the capture control to lay out
            ' again, filling the space the panel gave up or now takes. Setting Fill alone would
            ' not change anything, because the value would be the same.
            AxltmmCaptureCtrl1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Dock = DockStyle.Fill
            MenuPanel.Checked = False

            TALDANEXModule.PanelIndex = False
            MenuPanel.Checked = False
        Else
            MenuPanel.Checked = True
            RadPanel1.Dock = DockStyle.Top
            AxltmmCaptureCtrl1.Dock = DockStyle.None
            AxltmmCaptureCtrl1.Dock = DockStyle.Fill

            RadPanel1.Show()
            MenuPanel.Checked = True
            TALDANEXModule.PanelIndex = True
        End If

        Button1.Focus()
    End Sub

    ''' <summary>
    ''' Each tick flips PlRecording between shown and hidden, so one full blink takes two ticks.
    ''' </summary>
    Private Sub RecordingTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordingTimer.Tick


        If tagrecord Then
            PlRecording.Show()
            tagrecord = False
        Else
            PlRecording.Hide()
            tagrecord = True
        End If

    End Sub

End Class
