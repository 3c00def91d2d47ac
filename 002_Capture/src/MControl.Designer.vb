<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MControl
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MControl))
        Me.MiniPanel = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbStatusStrip = New System.Windows.Forms.Label()
        Me.lbFramerate = New System.Windows.Forms.Label()
        Me.btnStopMini = New System.Windows.Forms.Button()
        Me.btnESCMini = New System.Windows.Forms.Button()
        Me.BtnMiniMini = New System.Windows.Forms.Button()
        Me.BtnQSaveMini = New System.Windows.Forms.Button()
        Me.BtnRecordMini = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MiniPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MiniPanel
        '
        Me.MiniPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MiniPanel.Controls.Add(Me.Panel2)
        Me.MiniPanel.Controls.Add(Me.btnStopMini)
        Me.MiniPanel.Controls.Add(Me.btnESCMini)
        Me.MiniPanel.Controls.Add(Me.BtnMiniMini)
        Me.MiniPanel.Controls.Add(Me.BtnQSaveMini)
        Me.MiniPanel.Controls.Add(Me.BtnRecordMini)
        Me.MiniPanel.Controls.Add(Me.Button12)
        Me.MiniPanel.Location = New System.Drawing.Point(3, 3)
        Me.MiniPanel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MiniPanel.Name = "MiniPanel"
        Me.MiniPanel.Size = New System.Drawing.Size(151, 89)
        Me.MiniPanel.TabIndex = 28
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.lbStatusStrip)
        Me.Panel2.Controls.Add(Me.lbFramerate)
        Me.Panel2.Location = New System.Drawing.Point(4, 57)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(143, 28)
        Me.Panel2.TabIndex = 36
        '
        'lbStatusStrip
        '
        Me.lbStatusStrip.AutoSize = True
        Me.lbStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbStatusStrip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatusStrip.ForeColor = System.Drawing.Color.Black
        Me.lbStatusStrip.Location = New System.Drawing.Point(63, 7)
        Me.lbStatusStrip.Name = "lbStatusStrip"
        Me.lbStatusStrip.Size = New System.Drawing.Size(74, 16)
        Me.lbStatusStrip.TabIndex = 0
        Me.lbStatusStrip.Text = "00 : 00 : 00"
        '
        'lbFramerate
        '
        Me.lbFramerate.AutoSize = True
        Me.lbFramerate.BackColor = System.Drawing.Color.Transparent
        Me.lbFramerate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFramerate.ForeColor = System.Drawing.Color.Black
        Me.lbFramerate.Location = New System.Drawing.Point(7, 7)
        Me.lbFramerate.Name = "lbFramerate"
        Me.lbFramerate.Size = New System.Drawing.Size(48, 16)
        Me.lbFramerate.TabIndex = 1
        Me.lbFramerate.Text = "30FPS"
        '
        'btnStopMini
        '
        Me.btnStopMini.Location = New System.Drawing.Point(101, 29)
        Me.btnStopMini.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnStopMini.Name = "btnStopMini"
        Me.btnStopMini.Size = New System.Drawing.Size(48, 25)
        Me.btnStopMini.TabIndex = 33
        Me.btnStopMini.Text = "Stop"
        Me.ToolTip1.SetToolTip(Me.btnStopMini, "영상녹화를 정지합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F9")
        Me.btnStopMini.UseVisualStyleBackColor = True
        '
        'btnESCMini
        '
        Me.btnESCMini.Location = New System.Drawing.Point(3, 3)
        Me.btnESCMini.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnESCMini.Name = "btnESCMini"
        Me.btnESCMini.Size = New System.Drawing.Size(48, 25)
        Me.btnESCMini.TabIndex = 32
        Me.btnESCMini.Text = "ESC"
        Me.ToolTip1.SetToolTip(Me.btnESCMini, "일반영상 모드로 돌아갑니다.")
        Me.btnESCMini.UseVisualStyleBackColor = True
        '
        'BtnMiniMini
        '
        Me.BtnMiniMini.Image = CType(resources.GetObject("BtnMiniMini.Image"), System.Drawing.Image)
        Me.BtnMiniMini.Location = New System.Drawing.Point(126, 3)
        Me.BtnMiniMini.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnMiniMini.Name = "BtnMiniMini"
        Me.BtnMiniMini.Size = New System.Drawing.Size(23, 25)
        Me.BtnMiniMini.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.BtnMiniMini, "컨트롤 패널을 최소화상태로 전환합니다.")
        Me.BtnMiniMini.UseVisualStyleBackColor = True
        '
        'BtnQSaveMini
        '
        Me.BtnQSaveMini.Location = New System.Drawing.Point(52, 3)
        Me.BtnQSaveMini.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnQSaveMini.Name = "BtnQSaveMini"
        Me.BtnQSaveMini.Size = New System.Drawing.Size(48, 25)
        Me.BtnQSaveMini.TabIndex = 28
        Me.BtnQSaveMini.Text = "Qsav"
        Me.ToolTip1.SetToolTip(Me.BtnQSaveMini, "현재 영상을 빠르게 저장합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F6")
        Me.BtnQSaveMini.UseVisualStyleBackColor = True
        '
        'BtnRecordMini
        '
        Me.BtnRecordMini.ForeColor = System.Drawing.Color.Red
        Me.BtnRecordMini.Location = New System.Drawing.Point(3, 29)
        Me.BtnRecordMini.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnRecordMini.Name = "BtnRecordMini"
        Me.BtnRecordMini.Size = New System.Drawing.Size(97, 25)
        Me.BtnRecordMini.TabIndex = 23
        Me.BtnRecordMini.Text = "Record video"
        Me.ToolTip1.SetToolTip(Me.BtnRecordMini, "현재 영상을 녹화합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F8")
        Me.BtnRecordMini.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(3, 3)
        Me.Button12.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(48, 25)
        Me.Button12.TabIndex = 1
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'MControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(157, 95)
        Me.ControlBox = False
        Me.Controls.Add(Me.MiniPanel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "MControl"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " 컨트롤"
        Me.MiniPanel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MiniPanel As System.Windows.Forms.Panel
    Friend WithEvents btnStopMini As System.Windows.Forms.Button
    Friend WithEvents btnESCMini As System.Windows.Forms.Button
    Friend WithEvents BtnMiniMini As System.Windows.Forms.Button
    Friend WithEvents BtnQSaveMini As System.Windows.Forms.Button
    Friend WithEvents BtnRecordMini As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbStatusStrip As System.Windows.Forms.Label
    Friend WithEvents lbFramerate As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
