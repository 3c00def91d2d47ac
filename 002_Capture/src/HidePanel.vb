''' <summary>
''' The time after which full screen hides the mini control. The pending value is held in
''' FakeHideTime and copied to TALDANEXModule only on OK, so Cancel leaves it. The default instance
''' is reused, so Load refills it at every opening.
''' </summary>
Public Class HidePanel
    Public FakeHideTime As Integer

    Private Sub HidePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Milliseconds, ControlTimer's interval; 0 never hides the control.
        FakeHideTime = Math.Max(TALDANEXModule.HideTime, 0)
        NumHideTime.Value = FakeHideTime
    End Sub

    Private Sub NumHideTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumHideTime.ValueChanged
        FakeHideTime = CInt(NumHideTime.Value)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        TALDANEXModule.HideTime = FakeHideTime
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
