''' <summary>
''' Auto capture (time-lapse). MainForm shows the default instance and starts only when
''' DialogResult is OK; OK copies the pending values to TALDANEXModule, Cancel leaves them. The
''' default instance is reused, so Load refills the Fake fields at every opening.
''' </summary>
Public Class AutoCap
    Public FakeTime As Integer, FakeInterval As Integer

    Private Sub AutoCap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FakeTime = TALDANEXModule.AutoCaptureTime
        FakeInterval = TALDANEXModule.AutoCaptureFrame
        ' Before the first RegistryMake both are unset; the registry's defaults are offered.
        If FakeTime < 1 Then FakeTime = 3600
        If FakeInterval < 1 Then FakeInterval = 5
        NumTotalTime.Value = FakeTime
        NumInterval.Value = FakeInterval
    End Sub

    Private Sub NumTotalTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumTotalTime.ValueChanged
        ' Seconds of capture, the capture control's TimeLimit.
        FakeTime = CInt(NumTotalTime.Value)
    End Sub

    Private Sub NumInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumInterval.ValueChanged
        ' Seconds between frames, the capture control's FrameDelay.
        FakeInterval = CInt(NumInterval.Value)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        TALDANEXModule.AutoCaptureTime = FakeTime
        TALDANEXModule.AutoCaptureFrame = FakeInterval
        ' Setting DialogResult closes the modal dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
