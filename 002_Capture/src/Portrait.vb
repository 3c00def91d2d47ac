''' <summary>
''' Holds the pending choice in the Fake fields and copies it to TALDANEXModule only on OK, so Cancel
''' leaves the stored settings as they were.
''' </summary>
Public Class Portrait
    ''' <summary>
    ''' Pending values that btnOK_Click_1 copies out: FakePictureRate is set to 1 to 5 by the radio
    ''' handlers, the four SXGA/VGA fields are left and right pixel columns, and the two text sizes
    ''' come from the digit boxes.
    ''' </summary>
    Public FakePictureRate As Integer, FakeLeftSXGA As Long, FakeRightSXGA As Long, FakeLeftVGA As Long
    Public FakeRightVGA As Long, FakeTextWidth As Long, FakeTextHeight As Long

    ''' <summary>
    ''' Checking a radio button here raises its CheckedChanged handler when the state changes, and
    ''' that handler fills the Fake fields, so a dialog opened and confirmed unchanged stores the
    ''' same preset again.
    ''' </summary>
    Private Sub Portrait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '사이즈
        Me.Width = 574 : Me.Height = 196
        'Panel 사이즈
        RadPanel1.Left = 12 : RadPanel1.Top = 15
        RadPanel1.Width = 543 : RadPanel1.Height = 118
        '버튼 위치
        btnOK.Left = 345 : btnOK.Top = 140
        btnCancel.Left = 446 : btnCancel.Top = 140
        '라디오 버튼 값 확인
        If TALDANEXModule.PictureRate = 1 Then
            RadPort34.Checked = True
            RadPort57.Checked = False
            RadPort45.Checked = False
            RadPort3545.Checked = False
            RadRadioButton5.Checked = False
        ElseIf TALDANEXModule.PictureRate = 2 Then
            RadPort34.Checked = False
            RadPort57.Checked = True
            RadPort45.Checked = False
            RadPort3545.Checked = False
            RadRadioButton5.Checked = False
        ElseIf TALDANEXModule.PictureRate = 3 Then
            RadPort34.Checked = False
            RadPort57.Checked = False
            RadPort45.Checked = True
            RadPort3545.Checked = False
            RadRadioButton5.Checked = False
        ElseIf TALDANEXModule.PictureRate = 4 Then
            RadPort34.Checked = False
            RadPort57.Checked = False
            RadPort45.Checked = False
            RadPort3545.Checked = True
            RadRadioButton5.Checked = False
        Else
            RadPort34.Checked = False
            RadPort57.Checked = False
            RadPort45.Checked = False
            RadPort3545.Checked = False
            RadRadioButton5.Checked = True
            RadTextWidth.Text = TALDANEXModule.PortTextWidth
            RadTextHeight.Text = TALDANEXModule.PortTextHeight
        End If
    End Sub

    ''' <summary>
    ''' Index advances only when a character is kept, because Remove shifts the next character into
    ''' the same index. For example, "1a2" becomes "12". An emptied box leaves FakeTextWidth
    ''' unchanged, but CheckOKButton then disables OK because the text is empty.
    ''' </summary>
    Private Sub RadTextWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadTextWidth.TextChanged
        Dim index As Integer
        Dim inputText As String = CType(sender, TextBox).Text
        While index < inputText.Length
            If Char.IsNumber(inputText.Chars(index)) = False Then
                inputText = inputText.Remove(index, 1)
            Else
                index += 1
            End If
            RadTextWidth.Text = inputText
            If RadTextWidth.Text <> "" Then
                FakeTextWidth = CLng(RadTextWidth.Text)
            End If
        End While
        Call CheckOKButton()
    End Sub

    ''' <summary>
    ''' Mirrors the width handler for the height box and FakeTextHeight.
    ''' </summary>
    Private Sub RadTextHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadTextHeight.TextChanged
        Dim index As Integer
        Dim inputText As String = CType(sender, TextBox).Text
        While index < inputText.Length
            If Char.IsNumber(inputText.Chars(index)) = False Then
                inputText = inputText.Remove(index, 1)
            Else
                index += 1
            End If
            RadTextHeight.Text = inputText
            If RadTextHeight.Text <> "" Then
                FakeTextHeight = CLng(RadTextHeight.Text)
            End If
        End While
        Call CheckOKButton()
    End Sub

    ''' <summary>
    ''' Presets 1 to 4 always enable OK. In custom mode, width 3 with height 4 enables it, while 4
    ''' with 3, or width 0, disables it.
    ''' </summary>
    Public Sub CheckOKButton()
        If FakePictureRate = 1 Or FakePictureRate = 2 _
            Or FakePictureRate = 3 Or FakePictureRate = 4 Then
            btnOK.Enabled = True
        Else
            ' MaxLength is 1, so each size is a single digit, and width must be at least 1 and
            ' height greater than width before OK is enabled.
            If FakeTextHeight > FakeTextWidth And FakeTextWidth > 0 Then
                If RadTextWidth.Text = "" Or RadTextHeight.Text = "" Then
                    btnOK.Enabled = False
                Else
                    btnOK.Enabled = True
                End If
            Else
                btnOK.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Any runtime error jumps to myErr, shows its message and leaves the dialog open. Settings
    ''' assigned before the error stay changed.
    ''' </summary>
    Private Sub btnOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        On Error GoTo myErr

        '해당 항목일 경우 테이블로 저장
        TALDANEXModule.PictureRate = FakePictureRate
        TALDANEXModule.PortraitLeftSXGA = FakeLeftSXGA
        TALDANEXModule.PortraitRightSXGA = FakeRightSXGA
        TALDANEXModule.PortraitLeftVGA = FakeLeftVGA
        TALDANEXModule.PortraitRightVGA = FakeRightVGA
        TALDANEXModule.PortTextWidth = FakeTextWidth
        TALDANEXModule.PortTextHeight = FakeTextHeight
        ' For custom sizes, the picture band is height-scaled to Width/Height and centred. With 3
        ' and 4, SXGA gives 1024/4*3 = 768, left (1280-768)/2 = 256 and right 1024. VGA gives 360,
        ' left 140 and right 500, the same values as preset 1. OK can only be pressed here with
        ' height above width above 0, so the division never uses 0.
        If TALDANEXModule.PictureRate = 5 Then
            TALDANEXModule.PortraitLeftSXGA = (1280 - (1024 / TALDANEXModule.PortTextHeight) * _
                TALDANEXModule.PortTextWidth) / 2
            TALDANEXModule.PortraitRightSXGA = TALDANEXModule.PortraitLeftSXGA + ((1024 / _
                TALDANEXModule.PortTextHeight) * TALDANEXModule.PortTextWidth)
            TALDANEXModule.PortraitLeftVGA = (640 - (480 / TALDANEXModule.PortTextHeight) * _
                TALDANEXModule.PortTextWidth) / 2
            TALDANEXModule.PortraitRightVGA = TALDANEXModule.PortraitLeftVGA + ((480 / _
                TALDANEXModule.PortTextHeight) * TALDANEXModule.PortTextWidth)
        End If

        Call CheckOKButton()
        Me.Close()
        Exit Sub
myErr:
        MsgBox(Err.Description)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Fixed band of 3/4 of the height, centred: 768 wide in 1280 and 360 wide in 640.
    ''' </summary>
    Private Sub RadPort34_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadPort34.CheckedChanged
        FakeLeftSXGA = 256
        FakeLeftVGA = 140
        FakeRightSXGA = FakeLeftSXGA + 768
        FakeRightVGA = FakeLeftVGA + 360
        RadTextWidth.Enabled = False
        RadTextHeight.Enabled = False
        btnOK.Enabled = True
        FakePictureRate = 1
    End Sub

    ''' <summary>
    ''' Band of 5/7 of the height: 1024*5/7 is about 731.43, and (1280-731.43)/2 rounds to 274. The
    ''' fractional sums are rounded when stored into the Long fields, so 274+731.43 gives 1005.
    ''' </summary>
    Private Sub RadPort57_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadPort57.CheckedChanged
        FakeLeftSXGA = 274
        FakeRightSXGA = FakeLeftSXGA + 731.4285714285713
        FakeLeftVGA = 149
        FakeRightVGA = FakeLeftVGA + 342.85714285714283
        RadTextWidth.Enabled = False
        RadTextHeight.Enabled = False
        btnOK.Enabled = True
        FakePictureRate = 2
    End Sub

    ''' <summary>
    ''' Band of 4/5 of the height: 819.2 wide with left (1280-819.2)/2 rounded to 230, and 384 wide
    ''' with left 128 for VGA.
    ''' </summary>
    Private Sub RadPort45_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadPort45.CheckedChanged
        FakeLeftSXGA = 230
        FakeRightSXGA = FakeLeftSXGA + 819.2
        FakeLeftVGA = 128
        FakeRightVGA = FakeLeftVGA + 384
        RadTextWidth.Enabled = False
        RadTextHeight.Enabled = False
        btnOK.Enabled = True
        FakePictureRate = 3
    End Sub

    ''' <summary>
    ''' Band of 7/9 of the height: about 796.44 wide with left 242, and about 373.33 wide with left
    ''' 133.
    ''' </summary>
    Private Sub RadPort3545_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadPort3545.CheckedChanged
        FakeLeftSXGA = 242
        FakeRightSXGA = FakeLeftSXGA + 796.4444444444443
        FakeLeftVGA = 133
        FakeRightVGA = FakeLeftVGA + 373.33333333333337
        RadTextWidth.Enabled = False
        RadTextHeight.Enabled = False
        btnOK.Enabled = True
        FakePictureRate = 4
    End Sub

    ''' <summary>
    ''' Custom mode starts with OK disabled and lets CheckOKButton re-enable it at once if the Fake
    ''' sizes already hold valid values from earlier typing.
    ''' </summary>
    Private Sub RadRadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadRadioButton5.CheckedChanged
        RadTextWidth.Enabled = True
        RadTextHeight.Enabled = True
        btnOK.Enabled = False
        FakePictureRate = 5
        Call CheckOKButton()
    End Sub
End Class
