' Floating mini control panel for a full-screen capture view. Its buttons and function keys
' forward save, record, stop, view-ratio and full-screen commands to the owning MainForm. It
' shows, hides or resizes itself according to flags shared through TALDANEXModule, where a True
' ControlIndex means the panel is hidden. Each button turns the parent's ControlTimer off during
' its action and back on only when HideTime is nonzero. A polling loop, ThreadProcSafe, reads a
' register over I2C through RSRead every 200 ms and, after enough polls with a given bit set,
' writes a fixed three-step sequence through RSWrite.
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Threading

Public Class MControl

    ''' <summary>
    ''' Receives every command this panel issues; it is set only in the constructor, so it must be
    ''' in place before any key or button event arrives.
    ''' </summary>
    Private myParentForm As MainForm

    ''' <summary>
    ''' Option values for the capture control; ltmmCapture_Mode_Still selects still capture for the
    ''' F11 clipboard grab.
    ''' </summary>
    Private Const ltmmCapture_Mode_Still As Integer = 6
    Private Const ltmmCapture_StillFormat_BMP As Integer = 0
    Private Const ltmmCapture_StillFormat_JPEG444 As Integer = 2
    Private Const ltmmPlay_Object_SelVideoProcessor As Integer = 512
    Private Const ltmmCapture_Mode_InhibitRun As Long = 16777216
    Private Const ltmmCapture_State_Pending As Long = 3
    Private Const ltmmCapture_State_Running As Long = 4

    Public Delegate Sub SetControlBtnCallback(ByVal BtnEnable As Boolean)
    Public Delegate Sub SetTextFreezeCallback(ByVal i As String, ByVal TextColor As Boolean)
    Public Delegate Sub SetTextIntExtCallback(ByVal i As String, ByVal TextColor As Boolean)
    Public Delegate Sub SetTextMacroCallback(ByVal i As String, ByVal TextColor As Boolean)
    Public Delegate Sub SetTextMicroCallback(ByVal i As String, ByVal TextColor As Boolean)
    Public Delegate Sub SetTextModeCallback(ByVal i As String, ByVal TextColor As Boolean)

    Public Sub New(ByRef parentForm As MainForm)
        InitializeComponent()
        myParentForm = parentForm
    End Sub

    ''' <summary>
    ''' Shrinks to the 163×119 mini layout and sets the stop button to match g_Recording, then
    ''' reappears only if ControlIndex is False.
    ''' </summary>
    Public Sub MainControlShowFull()
        Me.Hide()
        Me.Width = 163
        Me.Height = 119
        MiniPanel.Show()
        If TALDANEXModule.g_Recording Then btnStopMini.Enabled = True Else btnStopMini.Enabled = False
        If TALDANEXModule.ControlIndex = False Then Me.Show() Else Me.Hide()
    End Sub

    ''' <summary>
    ''' Same layout reset as MainControlShowFull, but ControlIndex is set True before the test, so
    ''' the panel always ends hidden and controlF3 is cleared; Escape and btnESCMini call it after
    ''' leaving full screen.
    ''' </summary>
    Public Sub MainControlShowNormal()
        Me.Hide()
        Me.Width = 163
        Me.Height = 119

        MiniPanel.Show()
        If TALDANEXModule.g_Recording Then btnStopMini.Enabled = True Else btnStopMini.Enabled = False
        TALDANEXModule.ControlIndex = True
        If TALDANEXModule.ControlIndex = False Then Me.Show() Else Me.Hide()
        TALDANEXModule.ControlIndex = True
        Me.Hide()

        TALDANEXModule.controlF3 = False
    End Sub

    ''' <summary>
    ''' Sets ControlIndex False before the test, so the panel is always shown; Load relies on this.
    ''' </summary>
    Public Sub MiniControlShow()
        Me.Hide()
        Me.Width = 163
        Me.Height = 119
        MiniPanel.Show()

        If TALDANEXModule.g_Recording Then btnStopMini.Enabled = True Else btnStopMini.Enabled = False

        TALDANEXModule.ControlIndex = False
        If TALDANEXModule.ControlIndex = False Then Me.Show() Else Me.Hide()
    End Sub

    ''' <summary>
    ''' Switches to the larger 166×172 size and disables stop without checking g_Recording, unlike
    ''' the other layout methods.
    ''' </summary>
    Public Sub MiniControlChange()
        Me.Width = 166
        Me.Height = 172

        MiniPanel.Show()

        btnStopMini.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores the panel's last position in ControlLeft and ControlTop, marks it hidden and returns
    ''' focus to MainRecord; etLib2_Release also runs in FormClosing, which fires first.
    ''' </summary>
    Private Sub MControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TALDANEXModule.etLib2_Release()
        TALDANEXModule.ControlIndex = False
        TALDANEXModule.ControlLeft = Me.Left
        TALDANEXModule.ControlTop = Me.Top
        TALDANEXModule.MainRecord.Focus()

    End Sub

    Private Sub MControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TALDANEXModule.etLib2_Release()
    End Sub

    Private Sub MControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 to F4 each set WindowRatio to the key's number (F3 gives 3) before ViewMode reads it;
        ' F5 to F10 each forward to a single parent command.
        If e.KeyCode = Keys.F1 Then
            TALDANEXModule.WindowRatio = 1
            myParentForm.ViewMode()
        End If
        If e.KeyCode = Keys.F2 Then
            TALDANEXModule.WindowRatio = 2
            myParentForm.ViewMode()
        End If
        If e.KeyCode = Keys.F3 Then
            TALDANEXModule.WindowRatio = 3
            myParentForm.ViewMode()
        End If
        If e.KeyCode = Keys.F4 Then
            TALDANEXModule.WindowRatio = 4
            myParentForm.ViewMode()
        End If
        If e.KeyCode = Keys.F5 Then myParentForm.FullScreen()
        If e.KeyCode = Keys.F6 Then myParentForm.QuickSaveFunc()
        If e.KeyCode = Keys.F7 Then myParentForm.StillImage()
        If e.KeyCode = Keys.F8 Then myParentForm.RecordAVI()
        If e.KeyCode = Keys.F9 Then myParentForm.RecordStop()
        If e.KeyCode = Keys.F10 Then myParentForm.ToolbarOnOff()
        ' ClipIndex guards the grab: it is cleared while a still is taken, so a second F11
        ' arriving meanwhile, for example through DoEvents, is ignored.
        If myParentForm.ClipIndex = True Then
            If e.KeyCode = Keys.F11 Then
                Try
                    myParentForm.ClipIndex = False
                    myParentForm.AxltmmCaptureCtrl1.StartCapture(ltmmCapture_Mode_Still)
                    Dim bmp As Image = myParentForm.AxltmmCaptureCtrl1.GetStillPicture(1000)
                    myParentForm.AxltmmCaptureCtrl1.StopCapture()
                    ' Passing True keeps the image on the clipboard after the application exits.
                    Clipboard.SetDataObject(bmp, True)
                    Application.DoEvents()
                    myParentForm.ClipIndex = True
                    Return
                Catch ex As Exception
                    ' A failed grab leaves still mode (a recording goes on) and F11 ready again.
                    If Not TALDANEXModule.g_Recording Then myParentForm.AxltmmCaptureCtrl1.StopCapture()
                    myParentForm.ClipIndex = True
                    MsgBox("클립보드에 저장중에 오류가 발생했습니다:" + vbCrLf + Err.Description)
                End Try
            End If
        Else
            If e.KeyCode = Keys.F11 Then
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            ' The timer is stopped first so it cannot fire while ExitFullScreen runs.
            myParentForm.ControlTimer.Enabled = False
            myParentForm.ExitFullScreen()
            MainControlShowNormal()
        End If
    End Sub

    ''' <summary>
    ''' Places MiniPanel 3 pixels in from the corner of the 163×119 frame before MiniControlShow
    ''' shows the form.
    ''' </summary>
    Private Sub MControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MiniPanel.Left = 3
        MiniPanel.Top = 3
        MiniPanel.Width = 151
        MiniPanel.Height = 89
        MiniControlShow()
    End Sub

    Private Sub btnESCMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESCMini.Click
        myParentForm.ControlTimer.Enabled = False
        myParentForm.ExitFullScreen()
        MainControlShowNormal()
    End Sub

    ''' <summary>
    ''' Toggles the panel. From shown, it hides, stops the hide timer and clears controlF3. From
    ''' hidden, it shows and sets controlF3, with ControlIndex flipped to match.
    ''' </summary>
    Private Sub BtnMiniMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMiniMini.Click
        Button12.Focus()


        If TALDANEXModule.ControlIndex = False Then
            TALDANEXModule.ControlIndex = True
            Me.Hide()
            myParentForm.ControlTimer.Enabled = False
            TALDANEXModule.controlF3 = False
        Else
            Me.Show()
            TALDANEXModule.ControlIndex = False
            TALDANEXModule.controlF3 = True
        End If
    End Sub

    Private Sub BtnQSaveMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQSaveMini.Click
        ' The timer stays off during the save so it cannot fire mid-call, and it is turned on
        ' afterwards even if it was off before, unless a HideTime of 0 keeps the panel shown.
        myParentForm.ControlTimer.Enabled = False
        Button12.Focus()
        myParentForm.QuickSaveFunc()
        myParentForm.ControlTimer.Enabled = TALDANEXModule.HideTime <> 0

    End Sub

    ''' <summary>
    ''' Selects I2C bus (2, 0) before every write, so callers need not track the current bus; the
    ''' subaddress and value are passed ByRef as single bytes, with lengths given by SubAddrLen and
    ''' DataLen.
    ''' </summary>
    Public Function RSWrite(ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, _
                   ByRef pSubAddr As Byte, ByVal DataLen As Integer, _
                   ByRef pValue As Byte) As Integer

        TALDANEXModule.etLib2_SelectI2cBus(2, 0)
        TALDANEXModule.etLib2_I2cWrite(I2cAddr, SubAddrLen, pSubAddr, DataLen, pValue)

    End Function

    ''' <summary>
    ''' Uses the same bus selection as RSWrite; the byte read lands in pValue through ByRef. If the
    ''' read throws, the library is released and this form is closed.
    ''' </summary>
    Public Function RSRead(ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, _
                    ByRef pSubAddr As Byte, ByVal DataLen As Integer, _
                    ByRef pValue As Byte) As Integer
        Try
            TALDANEXModule.etLib2_SelectI2cBus(2, 0)
            TALDANEXModule.etLib2_I2cRead(I2cAddr, SubAddrLen, pSubAddr, DataLen, pValue)
        Catch ex As Exception
            TALDANEXModule.etLib2_Release()
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' Uses the same timer pattern as quick save, here around RecordAVI.
    ''' </summary>
    Private Sub BtnRecordMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRecordMini.Click
        myParentForm.ControlTimer.Enabled = False
        Button12.Focus()
        myParentForm.RecordAVI()
        myParentForm.ControlTimer.Enabled = TALDANEXModule.HideTime <> 0

    End Sub

    ''' <summary>
    ''' Uses the same timer pattern around RecordStop.
    ''' </summary>
    Private Sub btnStopMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopMini.Click
        myParentForm.ControlTimer.Enabled = False
        Button12.Focus()
        myParentForm.RecordStop()
        myParentForm.ControlTimer.Enabled = TALDANEXModule.HideTime <> 0

    End Sub

    ''' <summary>
    ''' Runs until TALDANEXModule.done becomes False, alternating reads of subaddress 0 at device
    ''' &amp;H99 into reg1 and reg2, one read per 200 ms pass.
    ''' </summary>
    Friend Sub ThreadProcSafe()
        Dim Count As Integer = 1
        Dim retValue2 As Integer
        Dim reg1 As Byte
        Dim reg2 As Byte
        Dim errcount As Integer = 0

        ' Polls the capture board over I2C every 200 ms for as long as TALDANEXModule.done stays True.
        While TALDANEXModule.done
            If Count = 1 Then
                retValue2 = RSRead(&H99, 1, 0, 1, reg1)
                Count = 2
            ElseIf Count = 2 Then
                retValue2 = RSRead(&H99, 1, 0, 1, reg2)
                Count = 1

            End If

            ' Only reg2 is tested, so its bit &H40 is checked again on the pass that fills reg1;
            ' reg2 starts at 0, so the first pass reports False.
            If (reg2 And &H40) <> 0 Then
                TALDANEXModule.CaptureStatus = True
            Else
                TALDANEXModule.CaptureStatus = False
            End If

            If TALDANEXModule.CaptureStatus = True Then
                errcount = errcount + 1

                ' errcount is not reset when the bit clears, so it counts passes with the bit set
                ' overall. Fifteen such passes trigger USBRecordStatus, which takes at least 3 s
                ' when they are consecutive (15 × 200 ms).
                If errcount = 15 Then
                    USBRecordStatus()
                    errcount = 0
                End If

            End If

            System.Threading.Thread.Sleep(200)

        End While

    End Sub

    ''' <summary>
    ''' Writes three values in turn to subaddress 0 of device &amp;H98, each through RSWrite, so the
    ''' bus is selected again before every write.
    ''' </summary>
    Public Sub USBRecordStatus()
        Dim slaveaddr, length, datalen As Integer
        Dim btemp1, btemp2 As Integer

        slaveaddr = &H98
        length = 1
        datalen = 1

        btemp1 = 0
        btemp2 = &HA0
        RSWrite(slaveaddr, length, btemp1, datalen, btemp2)

        btemp2 = &H63
        RSWrite(slaveaddr, length, btemp1, datalen, btemp2)

        btemp2 = &HAF
        RSWrite(slaveaddr, length, btemp1, datalen, btemp2)


    End Sub

    ''' <summary>
    ''' While recording, only stop is enabled; Stopbutton restores the opposite state.
    ''' </summary>
    Public Sub RecordButton()
        BtnQSaveMini.Enabled = False
        BtnRecordMini.Enabled = False
        btnStopMini.Enabled = True
    End Sub

    Public Sub Stopbutton()
        BtnQSaveMini.Enabled = True
        BtnRecordMini.Enabled = True
        btnStopMini.Enabled = False
    End Sub

    Private Sub MControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim x As Integer = e.X()
        Dim y As Integer = e.Y()
        TALDANEXModule.ControlHideTime = True

        ' Both coordinates must differ from the parent's XPosi and YPosi, so a move along one axis
        ' only does nothing beyond setting ControlHideTime.
        If (x <> myParentForm.XPosi) And (y <> myParentForm.YPosi) Then
            ' Shows the panel only in full-screen mode while it is hidden and ForceHide is set.
            ' With HideTime 0 the timer stays off and the panel stays up. Otherwise, disabling and
            ' re-enabling restarts the countdown, so a HideTime of 3000 gives a fresh 3000 ms
            ' interval.
            If ((myParentForm.g_FullMode = True) And (TALDANEXModule.ControlIndex = False) And (TALDANEXModule.ForceHide = True)) Then
                myParentForm.ControlShow()
                TALDANEXModule.controlF3 = True
                If TALDANEXModule.HideTime = 0 Then
                    myParentForm.ControlTimer.Enabled = False
                Else
                    myParentForm.ControlTimer.Enabled = False
                    myParentForm.ControlTimer.Interval = TALDANEXModule.HideTime
                    myParentForm.ControlTimer.Enabled = True
                End If

            Else

            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' Dragging the panel sets ControlHideTime just as mouse movement does.
    ''' </summary>
    Private Sub MControl_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        TALDANEXModule.ControlHideTime = True
    End Sub

End Class
