<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Portrait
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Portrait))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.RadPanel1 = New System.Windows.Forms.Panel
        Me.RadTextHeight = New System.Windows.Forms.TextBox
        Me.RadTextWidth = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadRadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadPort3545 = New System.Windows.Forms.RadioButton
        Me.RadPort45 = New System.Windows.Forms.RadioButton
        Me.RadPort57 = New System.Windows.Forms.RadioButton
        Me.RadPort34 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.RadPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(345, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 25)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(446, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 25)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'RadPanel1
        '
        Me.RadPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel1.Controls.Add(Me.RadTextHeight)
        Me.RadPanel1.Controls.Add(Me.RadTextWidth)
        Me.RadPanel1.Controls.Add(Me.Label4)
        Me.RadPanel1.Controls.Add(Me.Label3)
        Me.RadPanel1.Controls.Add(Me.Label2)
        Me.RadPanel1.Controls.Add(Me.RadRadioButton5)
        Me.RadPanel1.Controls.Add(Me.RadPort3545)
        Me.RadPanel1.Controls.Add(Me.RadPort45)
        Me.RadPanel1.Controls.Add(Me.RadPort57)
        Me.RadPanel1.Controls.Add(Me.RadPort34)
        Me.RadPanel1.Controls.Add(Me.Label1)
        Me.RadPanel1.Location = New System.Drawing.Point(12, 12)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(543, 118)
        Me.RadPanel1.TabIndex = 11
        '
        'RadTextHeight
        '
        Me.RadTextHeight.Location = New System.Drawing.Point(241, 84)
        Me.RadTextHeight.MaxLength = 1
        Me.RadTextHeight.Name = "RadTextHeight"
        Me.RadTextHeight.Size = New System.Drawing.Size(41, 21)
        Me.RadTextHeight.TabIndex = 10
        '
        'RadTextWidth
        '
        Me.RadTextWidth.Location = New System.Drawing.Point(158, 84)
        Me.RadTextWidth.MaxLength = 1
        Me.RadTextWidth.Name = "RadTextWidth"
        Me.RadTextWidth.Size = New System.Drawing.Size(38, 21)
        Me.RadTextWidth.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(283, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "(세로가 가로보다 커야만 합니다.)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(198, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "세로"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(120, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "가로"
        '
        'RadRadioButton5
        '
        Me.RadRadioButton5.AutoSize = True
        Me.RadRadioButton5.Location = New System.Drawing.Point(21, 85)
        Me.RadRadioButton5.Name = "RadRadioButton5"
        Me.RadRadioButton5.Size = New System.Drawing.Size(94, 19)
        Me.RadRadioButton5.TabIndex = 5
        Me.RadRadioButton5.TabStop = True
        Me.RadRadioButton5.Text = "사용자 정의: "
        Me.RadRadioButton5.UseVisualStyleBackColor = True
        '
        'RadPort3545
        '
        Me.RadPort3545.AutoSize = True
        Me.RadPort3545.Location = New System.Drawing.Point(260, 60)
        Me.RadPort3545.Name = "RadPort3545"
        Me.RadPort3545.Size = New System.Drawing.Size(122, 19)
        Me.RadPort3545.TabIndex = 4
        Me.RadPort3545.TabStop = True
        Me.RadPort3545.Text = "가로: 3.5 세로: 4.5"
        Me.RadPort3545.UseVisualStyleBackColor = True
        '
        'RadPort45
        '
        Me.RadPort45.AutoSize = True
        Me.RadPort45.Location = New System.Drawing.Point(21, 60)
        Me.RadPort45.Name = "RadPort45"
        Me.RadPort45.Size = New System.Drawing.Size(102, 19)
        Me.RadPort45.TabIndex = 3
        Me.RadPort45.TabStop = True
        Me.RadPort45.Text = "가로: 4 세로: 5"
        Me.RadPort45.UseVisualStyleBackColor = True
        '
        'RadPort57
        '
        Me.RadPort57.AutoSize = True
        Me.RadPort57.Location = New System.Drawing.Point(260, 35)
        Me.RadPort57.Name = "RadPort57"
        Me.RadPort57.Size = New System.Drawing.Size(102, 19)
        Me.RadPort57.TabIndex = 2
        Me.RadPort57.TabStop = True
        Me.RadPort57.Text = "가로: 5 세로: 7"
        Me.RadPort57.UseVisualStyleBackColor = True
        '
        'RadPort34
        '
        Me.RadPort34.AutoSize = True
        Me.RadPort34.Location = New System.Drawing.Point(21, 35)
        Me.RadPort34.Name = "RadPort34"
        Me.RadPort34.Size = New System.Drawing.Size(102, 19)
        Me.RadPort34.TabIndex = 1
        Me.RadPort34.TabStop = True
        Me.RadPort34.Text = "가로: 3 세로: 4"
        Me.RadPort34.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "증명사진 모드 비율 (가로, 세로)"
        '
        'Portrait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(568, 172)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Portrait"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "  증명사진 모드 설정"
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents RadPanel1 As System.Windows.Forms.Panel
    Friend WithEvents RadPort3545 As System.Windows.Forms.RadioButton
    Friend WithEvents RadPort45 As System.Windows.Forms.RadioButton
    Friend WithEvents RadPort57 As System.Windows.Forms.RadioButton
    Friend WithEvents RadPort34 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadTextHeight As System.Windows.Forms.TextBox
    Friend WithEvents RadTextWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadRadioButton5 As System.Windows.Forms.RadioButton
End Class
