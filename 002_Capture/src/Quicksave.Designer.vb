<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Quicksave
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Quicksave))
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.RadPanel2 = New System.Windows.Forms.Panel()
        Me.txtSnapFileName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadPanel1 = New System.Windows.Forms.Panel()
        Me.Radhigh = New System.Windows.Forms.RadioButton()
        Me.Radmiddle = New System.Windows.Forms.RadioButton()
        Me.Radlow = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadPanel2.SuspendLayout()
        Me.RadPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnBrowse
        '
        Me.BtnBrowse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBrowse.Location = New System.Drawing.Point(434, 41)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.Size = New System.Drawing.Size(90, 25)
        Me.BtnBrowse.TabIndex = 29
        Me.BtnBrowse.Text = "Browse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.Location = New System.Drawing.Point(346, 179)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(90, 25)
        Me.BtnOK.TabIndex = 27
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.Location = New System.Drawing.Point(446, 179)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(90, 25)
        Me.BtnCancel.TabIndex = 28
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'RadPanel2
        '
        Me.RadPanel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel2.Controls.Add(Me.BtnBrowse)
        Me.RadPanel2.Controls.Add(Me.txtSnapFileName)
        Me.RadPanel2.Controls.Add(Me.Label5)
        Me.RadPanel2.Controls.Add(Me.Label4)
        Me.RadPanel2.Location = New System.Drawing.Point(11, 12)
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel2.Size = New System.Drawing.Size(543, 79)
        Me.RadPanel2.TabIndex = 29
        '
        'txtSnapFileName
        '
        Me.txtSnapFileName.Location = New System.Drawing.Point(81, 43)
        Me.txtSnapFileName.Name = "txtSnapFileName"
        Me.txtSnapFileName.Size = New System.Drawing.Size(343, 21)
        Me.txtSnapFileName.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "파일 경로"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "빠른 저장 경로"
        '
        'RadPanel1
        '
        Me.RadPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel1.Controls.Add(Me.Radhigh)
        Me.RadPanel1.Controls.Add(Me.Radmiddle)
        Me.RadPanel1.Controls.Add(Me.Radlow)
        Me.RadPanel1.Controls.Add(Me.Label6)
        Me.RadPanel1.Location = New System.Drawing.Point(11, 97)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(543, 73)
        Me.RadPanel1.TabIndex = 30
        '
        'Radhigh
        '
        Me.Radhigh.AutoSize = True
        Me.Radhigh.Location = New System.Drawing.Point(301, 43)
        Me.Radhigh.Name = "Radhigh"
        Me.Radhigh.Size = New System.Drawing.Size(49, 19)
        Me.Radhigh.TabIndex = 3
        Me.Radhigh.TabStop = True
        Me.Radhigh.Text = "좋음"
        Me.Radhigh.UseVisualStyleBackColor = True
        '
        'Radmiddle
        '
        Me.Radmiddle.AutoSize = True
        Me.Radmiddle.Location = New System.Drawing.Point(158, 43)
        Me.Radmiddle.Name = "Radmiddle"
        Me.Radmiddle.Size = New System.Drawing.Size(49, 19)
        Me.Radmiddle.TabIndex = 2
        Me.Radmiddle.TabStop = True
        Me.Radmiddle.Text = "보통"
        Me.Radmiddle.UseVisualStyleBackColor = True
        '
        'Radlow
        '
        Me.Radlow.AutoSize = True
        Me.Radlow.Location = New System.Drawing.Point(16, 43)
        Me.Radlow.Name = "Radlow"
        Me.Radlow.Size = New System.Drawing.Size(49, 19)
        Me.Radlow.TabIndex = 1
        Me.Radlow.TabStop = True
        Me.Radlow.Text = "나쁨"
        Me.Radlow.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(280, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "파일 품질(품질이 좋으면 저장 용량이 커집니다.)"
        '
        'Quicksave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(566, 213)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Quicksave"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "  빠른저장 설정"
        Me.RadPanel2.ResumeLayout(False)
        Me.RadPanel2.PerformLayout()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadPanel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSnapFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Radhigh As System.Windows.Forms.RadioButton
    Friend WithEvents Radmiddle As System.Windows.Forms.RadioButton
    Friend WithEvents Radlow As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
