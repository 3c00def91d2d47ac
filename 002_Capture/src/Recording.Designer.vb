<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Recording
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.RadPanel1 = New System.Windows.Forms.Panel()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadPanel2 = New System.Windows.Forms.Panel()
        Me.Rad5 = New System.Windows.Forms.RadioButton()
        Me.Rad10 = New System.Windows.Forms.RadioButton()
        Me.Rad15 = New System.Windows.Forms.RadioButton()
        Me.Rad30 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumTimeLimit = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumQuality = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ChkHideOSD = New System.Windows.Forms.CheckBox()
        Me.ChkAudio = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadPanel1.SuspendLayout()
        Me.RadPanel2.SuspendLayout()
        CType(Me.NumTimeLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.Location = New System.Drawing.Point(346, 286)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(90, 25)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.Location = New System.Drawing.Point(446, 286)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(90, 25)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'RadPanel1
        '
        Me.RadPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel1.Controls.Add(Me.BtnBrowse)
        Me.RadPanel1.Controls.Add(Me.txtFolderPath)
        Me.RadPanel1.Controls.Add(Me.Label2)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Location = New System.Drawing.Point(12, 12)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(543, 79)
        Me.RadPanel1.TabIndex = 0
        '
        'BtnBrowse
        '
        Me.BtnBrowse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBrowse.Location = New System.Drawing.Point(434, 41)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.Size = New System.Drawing.Size(90, 25)
        Me.BtnBrowse.TabIndex = 3
        Me.BtnBrowse.Text = "Browse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Location = New System.Drawing.Point(81, 43)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(343, 21)
        Me.txtFolderPath.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "파일 경로"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "동영상 저장 경로"
        '
        'RadPanel2
        '
        Me.RadPanel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel2.Controls.Add(Me.Rad5)
        Me.RadPanel2.Controls.Add(Me.Rad10)
        Me.RadPanel2.Controls.Add(Me.Rad15)
        Me.RadPanel2.Controls.Add(Me.Rad30)
        Me.RadPanel2.Controls.Add(Me.Label7)
        Me.RadPanel2.Controls.Add(Me.Label6)
        Me.RadPanel2.Controls.Add(Me.NumTimeLimit)
        Me.RadPanel2.Controls.Add(Me.Label5)
        Me.RadPanel2.Controls.Add(Me.NumQuality)
        Me.RadPanel2.Controls.Add(Me.Label4)
        Me.RadPanel2.Controls.Add(Me.ChkHideOSD)
        Me.RadPanel2.Controls.Add(Me.ChkAudio)
        Me.RadPanel2.Controls.Add(Me.Label3)
        Me.RadPanel2.Location = New System.Drawing.Point(12, 97)
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel2.Size = New System.Drawing.Size(543, 180)
        Me.RadPanel2.TabIndex = 1
        '
        'Rad5
        '
        Me.Rad5.AutoSize = True
        Me.Rad5.Location = New System.Drawing.Point(371, 143)
        Me.Rad5.Name = "Rad5"
        Me.Rad5.Size = New System.Drawing.Size(55, 19)
        Me.Rad5.TabIndex = 12
        Me.Rad5.TabStop = True
        Me.Rad5.Text = "5 fps"
        Me.Rad5.UseVisualStyleBackColor = True
        '
        'Rad10
        '
        Me.Rad10.AutoSize = True
        Me.Rad10.Location = New System.Drawing.Point(300, 143)
        Me.Rad10.Name = "Rad10"
        Me.Rad10.Size = New System.Drawing.Size(62, 19)
        Me.Rad10.TabIndex = 11
        Me.Rad10.TabStop = True
        Me.Rad10.Text = "10 fps"
        Me.Rad10.UseVisualStyleBackColor = True
        '
        'Rad15
        '
        Me.Rad15.AutoSize = True
        Me.Rad15.Location = New System.Drawing.Point(229, 143)
        Me.Rad15.Name = "Rad15"
        Me.Rad15.Size = New System.Drawing.Size(62, 19)
        Me.Rad15.TabIndex = 10
        Me.Rad15.TabStop = True
        Me.Rad15.Text = "15 fps"
        Me.Rad15.UseVisualStyleBackColor = True
        '
        'Rad30
        '
        Me.Rad30.AutoSize = True
        Me.Rad30.Location = New System.Drawing.Point(158, 143)
        Me.Rad30.Name = "Rad30"
        Me.Rad30.Size = New System.Drawing.Size(62, 19)
        Me.Rad30.TabIndex = 9
        Me.Rad30.TabStop = True
        Me.Rad30.Text = "30 fps"
        Me.Rad30.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "초당 프레임 수"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(264, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "초"
        '
        'NumTimeLimit
        '
        Me.NumTimeLimit.Location = New System.Drawing.Point(158, 109)
        Me.NumTimeLimit.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumTimeLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumTimeLimit.Name = "NumTimeLimit"
        Me.NumTimeLimit.Size = New System.Drawing.Size(100, 21)
        Me.NumTimeLimit.TabIndex = 6
        Me.NumTimeLimit.Value = New Decimal(New Integer() {144000, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "녹화 제한 시간"
        '
        'NumQuality
        '
        Me.NumQuality.Location = New System.Drawing.Point(158, 77)
        Me.NumQuality.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumQuality.Name = "NumQuality"
        Me.NumQuality.Size = New System.Drawing.Size(100, 21)
        Me.NumQuality.TabIndex = 4
        Me.NumQuality.Value = New Decimal(New Integer() {48, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "MPEG 품질 (0 ~ 255)"
        '
        'ChkHideOSD
        '
        Me.ChkHideOSD.AutoSize = True
        Me.ChkHideOSD.Location = New System.Drawing.Point(158, 45)
        Me.ChkHideOSD.Name = "ChkHideOSD"
        Me.ChkHideOSD.Size = New System.Drawing.Size(175, 19)
        Me.ChkHideOSD.TabIndex = 2
        Me.ChkHideOSD.Text = "녹화 중 카메라 OSD 숨기기"
        Me.ChkHideOSD.UseVisualStyleBackColor = True
        '
        'ChkAudio
        '
        Me.ChkAudio.AutoSize = True
        Me.ChkAudio.Location = New System.Drawing.Point(16, 45)
        Me.ChkAudio.Name = "ChkAudio"
        Me.ChkAudio.Size = New System.Drawing.Size(76, 19)
        Me.ChkAudio.TabIndex = 1
        Me.ChkAudio.Text = "소리 녹음"
        Me.ChkAudio.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "녹화 설정"
        '
        'Recording
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(566, 321)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Recording"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "  캡처 설정"
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        Me.RadPanel2.ResumeLayout(False)
        Me.RadPanel2.PerformLayout()
        CType(Me.NumTimeLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumQuality, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadPanel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkAudio As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHideOSD As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumQuality As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumTimeLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Rad30 As System.Windows.Forms.RadioButton
    Friend WithEvents Rad15 As System.Windows.Forms.RadioButton
    Friend WithEvents Rad10 As System.Windows.Forms.RadioButton
    Friend WithEvents Rad5 As System.Windows.Forms.RadioButton
End Class
