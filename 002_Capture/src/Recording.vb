''' <summary>
''' Capture options. The pending choice is held in the Fake fields and copied to TALDANEXModule only
''' on OK, so Cancel leaves the stored settings as they were. RegistryMake keeps them on closing.
''' </summary>
Public Class Recording
    Private myParentForm As MainForm
    Public FakeFolderPath As String, FakeAudio As Boolean, FakeQuality As Integer
    Public FakeTimeLimit As String, FakeFrameRate As Integer, FakeHideOSD As Boolean

    Public Sub New(ByVal parentForm As MainForm)
        InitializeComponent()
        myParentForm = parentForm
    End Sub

    Private Sub Recording_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FakeFolderPath = TALDANEXModule.strFolderPath
        FakeAudio = TALDANEXModule.AudioDeviceIndex
        FakeQuality = TALDANEXModule.MPEGQuality
        FakeTimeLimit = TALDANEXModule.TimeLimit
        FakeFrameRate = TALDANEXModule.FrameRateNumber
        FakeHideOSD = TALDANEXModule.HideOSD
        ' Before the first RegistryMake the limit is unset; the registry's default is offered.
        If Val(FakeTimeLimit) < 1 Then FakeTimeLimit = "144000"
        ' SXGA records at 15 fps at most (StartupFunction and ResolutionSXGA lower 30 to 15).
        If TALDANEXModule.Resolution And FakeFrameRate = 30 Then FakeFrameRate = 15
        Rad30.Enabled = Not TALDANEXModule.Resolution

        ' The change events below copy each control back into its Fake field.
        txtFolderPath.Text = FakeFolderPath
        ChkAudio.Checked = FakeAudio
        ChkHideOSD.Checked = FakeHideOSD
        NumQuality.Value = Math.Min(Math.Max(FakeQuality, 0), 255)
        NumTimeLimit.Value = Math.Min(Math.Max(CDec(Val(FakeTimeLimit)), NumTimeLimit.Minimum), NumTimeLimit.Maximum)
        ' A stored rate other than these four checks no button and is kept unless one is chosen.
        Rad30.Checked = (FakeFrameRate = 30)
        Rad15.Checked = (FakeFrameRate = 15)
        Rad10.Checked = (FakeFrameRate = 10)
        Rad5.Checked = (FakeFrameRate = 5)
        FakeQuality = CInt(NumQuality.Value)
        FakeTimeLimit = CStr(NumTimeLimit.Value)
        CheckOKButton()
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        FolderBrowserDialog1.SelectedPath = txtFolderPath.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtFolderPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Sub CheckOKButton()
        ' OK stays disabled while the path box is empty.
        BtnOK.Enabled = Not (txtFolderPath.Text = "")
    End Sub

    Private Sub txtFolderPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolderPath.TextChanged
        FakeFolderPath = txtFolderPath.Text
        CheckOKButton()
    End Sub

    Private Sub ChkAudio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAudio.CheckedChanged
        FakeAudio = ChkAudio.Checked
    End Sub

    Private Sub ChkHideOSD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHideOSD.CheckedChanged
        FakeHideOSD = ChkHideOSD.Checked
    End Sub

    Private Sub NumQuality_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumQuality.ValueChanged
        ' The value RecordAVI and auto capture write to the board's register 58.
        FakeQuality = CInt(NumQuality.Value)
    End Sub

    Private Sub NumTimeLimit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumTimeLimit.ValueChanged
        ' TimeLimit is kept as a string of whole seconds.
        FakeTimeLimit = CStr(NumTimeLimit.Value)
    End Sub

    Private Sub Rad30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad30.CheckedChanged
        If Rad30.Checked Then FakeFrameRate = 30
    End Sub

    Private Sub Rad15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad15.CheckedChanged
        If Rad15.Checked Then FakeFrameRate = 15
    End Sub

    Private Sub Rad10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad10.CheckedChanged
        If Rad10.Checked Then FakeFrameRate = 10
    End Sub

    Private Sub Rad5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad5.CheckedChanged
        If Rad5.Checked Then FakeFrameRate = 5
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' If an error occurs, its message is shown and the dialog stays open.
        On Error GoTo ErrorHandler

        TALDANEXModule.strFolderPath = FakeFolderPath
        TALDANEXModule.AudioDeviceIndex = FakeAudio
        TALDANEXModule.MPEGQuality = FakeQuality
        TALDANEXModule.TimeLimit = FakeTimeLimit
        TALDANEXModule.FrameRateNumber = FakeFrameRate
        TALDANEXModule.HideOSD = FakeHideOSD
        ' The status bar shows the capture folder.
        myParentForm.WriteDeviceStatus()

        Me.Close()

        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
        Err.Clear()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
