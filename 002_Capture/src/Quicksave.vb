''' <summary>
''' Lets the user choose a snapshot quality and a save folder, and commits both to TALDANEXModule
''' only when OK is pressed. Load sizes the form, selects the radio button that matches the current
''' SnapshotQual, and fills the path box from strKeypath. The radio handlers and the path box stage
''' the user's choices in FakeQual and FakeQuickPath. btnOK_Click copies those staged values into
''' the module, while Cancel closes the form without copying them. CheckOKButton keeps OK disabled
''' whenever the path box is empty.
''' </summary>
Public Class Quicksave
    Public FakeQual As Integer
    Public FakeQuickPath As String

    Private Sub Quicksave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 575
        Me.Height = 237
        RadPanel2.Left = 12
        RadPanel2.Top = 15
        RadPanel2.Width = 543
        RadPanel2.Height = 79
        RadPanel1.Left = 12
        RadPanel1.Top = 98
        RadPanel1.Width = 543
        RadPanel1.Height = 73
        BtnOK.Left = 346
        BtnOK.Top = 179
        BtnCancel.Left = 446
        BtnCancel.Top = 179
        ' A stored value of 15 selects middle and 5 selects high; any other value, 90 included,
        ' falls through to low.
        If (TALDANEXModule.SnapshotQual = 15) Then
            Radlow.Checked = False
            Radmiddle.Checked = True
            Radhigh.Checked = False
        ElseIf (TALDANEXModule.SnapshotQual = 5) Then
            Radlow.Checked = False
            Radmiddle.Checked = False
            Radhigh.Checked = True
        Else
            Radlow.Checked = True
            Radmiddle.Checked = False
            Radhigh.Checked = False
        End If
        txtSnapFileName.Text = TALDANEXModule.strKeypath
        ' After this, a path typed into the box or chosen with Browse becomes FakeQuickPath.
        FakeQuickPath = txtSnapFileName.Text
        CheckOKButton()
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim r As DialogResult            ' 리턴값
        r = FolderBrowserDialog1.ShowDialog()
        Select Case r
            Case DialogResult.OK
                ' Setting Text also raises TextChanged, which stages the same path and refreshes
                ' the OK button state.
                txtSnapFileName.Text = FolderBrowserDialog1.SelectedPath
                FakeQuickPath = FolderBrowserDialog1.SelectedPath
            Case DialogResult.Cancel

        End Select
        ' This runs whatever the dialog returned, and it creates the folder named by the module's
        ' current strKeypath rather than the one just selected.
        If IO.Directory.Exists(TALDANEXModule.strKeypath) = False Then
            IO.Directory.CreateDirectory(TALDANEXModule.strKeypath)
        End If
    End Sub
    Sub CheckOKButton()
        BtnOK.Enabled = Not (txtSnapFileName.Text = "")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' If committing fails, the error text is shown in a message box and the form stays open.
        On Error GoTo ErrorHandler


        TALDANEXModule.SnapshotQual = FakeQual
        TALDANEXModule.strKeypath = FakeQuickPath

        Me.Close()

        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
        Err.Clear()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtSnapFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSnapFileName.TextChanged
        FakeQuickPath = txtSnapFileName.Text
        CheckOKButton()
    End Sub

    ''' <summary>
    ''' The values set by the radio handlers run opposite to the labels: low gives 90, middle gives
    ''' 15 and high gives 5.
    ''' </summary>
    Private Sub Radlow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radlow.CheckedChanged
        FakeQual = 90
    End Sub

    Private Sub Radmiddle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radmiddle.CheckedChanged
        FakeQual = 15
    End Sub

    Private Sub Radhigh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radhigh.CheckedChanged
        FakeQual = 5
    End Sub
End Class
