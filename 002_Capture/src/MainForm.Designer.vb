Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FunctionFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClipBoardBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickSaveQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StillImageTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecordAVICToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopAVISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitToWindowTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StretchToWindowSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InputSXGA15Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputVGA30Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuPanel = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaptureOptionCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickSaveOptionQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortraitOptionPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HidePlOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutTALDANEX8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lbOutput = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RadPanel1 = New System.Windows.Forms.Panel()
        Me.RBSXGAR = New System.Windows.Forms.Button()
        Me.RBVGA2 = New System.Windows.Forms.Button()
        Me.btn50 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn100 = New System.Windows.Forms.Button()
        Me.btnFit = New System.Windows.Forms.Button()
        Me.btnStretch = New System.Windows.Forms.Button()
        Me.RbFullScreen = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbStatusStrip = New System.Windows.Forms.Label()
        Me.lbFramerate = New System.Windows.Forms.Label()
        Me.lbResolution = New System.Windows.Forms.Label()
        Me.RbeSnap = New System.Windows.Forms.Button()
        Me.RbeStill = New System.Windows.Forms.Button()
        Me.RbOption = New System.Windows.Forms.Button()
        Me.RbRecord1 = New System.Windows.Forms.Button()
        Me.RbStop1 = New System.Windows.Forms.Button()
        Me.RadSetting = New System.Windows.Forms.Button()
        Me.btnTool = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.AxltmmCaptureCtrl1 = New AxLTMMLib.AxltmmCaptureCtrl()
        Me.AxltmmCheck = New AxLTMMLib.AxltmmCaptureCtrl()
        Me.PanelQuick = New System.Windows.Forms.Panel()
        Me.lbQuick = New System.Windows.Forms.Label()
        Me.PlRecording = New System.Windows.Forms.Panel()
        Me.lbRecording = New System.Windows.Forms.Label()
        Me.RecordTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RecordingTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DeviceTimer = New System.Windows.Forms.Timer(Me.components)
        Me.USBTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ControlTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StartUpTimer = New System.Windows.Forms.Timer(Me.components)
        Me.modetimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.RadPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelQuick.SuspendLayout()
        Me.PlRecording.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FunctionFToolStripMenuItem, Me.ViewVToolStripMenuItem, Me.OptionOToolStripMenuItem, Me.HelpHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(642, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FunctionFToolStripMenuItem
        '
        Me.FunctionFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClipBoardBToolStripMenuItem, Me.QuickSaveQToolStripMenuItem, Me.StillImageTToolStripMenuItem, Me.ToolStripSeparator1, Me.RecordAVICToolStripMenuItem, Me.StopAVISToolStripMenuItem, Me.AutoCapToolStripMenuItem, Me.ToolStripSeparator2, Me.PrintPToolStripMenuItem})
        Me.FunctionFToolStripMenuItem.Name = "FunctionFToolStripMenuItem"
        Me.FunctionFToolStripMenuItem.Text = "Function(&F)"
        '
        'ClipBoardBToolStripMenuItem
        '
        Me.ClipBoardBToolStripMenuItem.Name = "ClipBoardBToolStripMenuItem"
        Me.ClipBoardBToolStripMenuItem.ShortcutKeyDisplayString = "F11"
        Me.ClipBoardBToolStripMenuItem.Text = "ClipBoard(&B)"
        '
        'QuickSaveQToolStripMenuItem
        '
        Me.QuickSaveQToolStripMenuItem.Name = "QuickSaveQToolStripMenuItem"
        Me.QuickSaveQToolStripMenuItem.ShortcutKeyDisplayString = "F6"
        Me.QuickSaveQToolStripMenuItem.Text = "Quick Save(&Q)"
        '
        'StillImageTToolStripMenuItem
        '
        Me.StillImageTToolStripMenuItem.Name = "StillImageTToolStripMenuItem"
        Me.StillImageTToolStripMenuItem.ShortcutKeyDisplayString = "F7"
        Me.StillImageTToolStripMenuItem.Text = "Still Image(&T)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'RecordAVICToolStripMenuItem
        '
        Me.RecordAVICToolStripMenuItem.Name = "RecordAVICToolStripMenuItem"
        Me.RecordAVICToolStripMenuItem.ShortcutKeyDisplayString = "F8"
        Me.RecordAVICToolStripMenuItem.Text = "Record AVI(&C)"
        '
        'StopAVISToolStripMenuItem
        '
        Me.StopAVISToolStripMenuItem.Name = "StopAVISToolStripMenuItem"
        Me.StopAVISToolStripMenuItem.ShortcutKeyDisplayString = "F9"
        Me.StopAVISToolStripMenuItem.Text = "Stop AVI(&S)"
        '
        'AutoCapToolStripMenuItem
        '
        Me.AutoCapToolStripMenuItem.Name = "AutoCapToolStripMenuItem"
        Me.AutoCapToolStripMenuItem.Text = "Auto Capture"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'PrintPToolStripMenuItem
        '
        Me.PrintPToolStripMenuItem.Name = "PrintPToolStripMenuItem"
        Me.PrintPToolStripMenuItem.Text = "Print(&P)"
        '
        'ViewVToolStripMenuItem
        '
        Me.ViewVToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.FitToWindowTToolStripMenuItem, Me.StretchToWindowSToolStripMenuItem, Me.ToolStripSeparator3, Me.FullScreenToolStripMenuItem, Me.PoToolStripMenuItem, Me.ToolStripSeparator4, Me.InputSXGA15Tool, Me.InputVGA30Tool, Me.ToolStripSeparator5, Me.MenuPanel})
        Me.ViewVToolStripMenuItem.Name = "ViewVToolStripMenuItem"
        Me.ViewVToolStripMenuItem.Text = "View(&V)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeyDisplayString = "F1"
        Me.ToolStripMenuItem2.Text = "50%"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeyDisplayString = "F2"
        Me.ToolStripMenuItem3.Text = "100%"
        '
        'FitToWindowTToolStripMenuItem
        '
        Me.FitToWindowTToolStripMenuItem.Name = "FitToWindowTToolStripMenuItem"
        Me.FitToWindowTToolStripMenuItem.ShortcutKeyDisplayString = "F3"
        Me.FitToWindowTToolStripMenuItem.Text = "Fit to window(&T)"
        '
        'StretchToWindowSToolStripMenuItem
        '
        Me.StretchToWindowSToolStripMenuItem.Name = "StretchToWindowSToolStripMenuItem"
        Me.StretchToWindowSToolStripMenuItem.ShortcutKeyDisplayString = "F4"
        Me.StretchToWindowSToolStripMenuItem.Text = "Stretch to window(&S)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.ShortcutKeyDisplayString = "F5"
        Me.FullScreenToolStripMenuItem.Text = "Full Screen"
        '
        'PoToolStripMenuItem
        '
        Me.PoToolStripMenuItem.Name = "PoToolStripMenuItem"
        Me.PoToolStripMenuItem.Text = "Portrait"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'InputSXGA15Tool
        '
        Me.InputSXGA15Tool.Name = "InputSXGA15Tool"
        Me.InputSXGA15Tool.Text = "SXGA 15 fps"
        '
        'InputVGA30Tool
        '
        Me.InputVGA30Tool.Name = "InputVGA30Tool"
        Me.InputVGA30Tool.Text = "VGA 30 fps"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'MenuPanel
        '
        Me.MenuPanel.Checked = True
        Me.MenuPanel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuPanel.Name = "MenuPanel"
        Me.MenuPanel.ShortcutKeyDisplayString = "F10"
        Me.MenuPanel.Text = "Toolbar"
        '
        'OptionOToolStripMenuItem
        '
        Me.OptionOToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CaptureOptionCToolStripMenuItem, Me.QuickSaveOptionQToolStripMenuItem, Me.PortraitOptionPToolStripMenuItem, Me.HidePlOption})
        Me.OptionOToolStripMenuItem.Name = "OptionOToolStripMenuItem"
        Me.OptionOToolStripMenuItem.Text = "Option(&O)"
        '
        'CaptureOptionCToolStripMenuItem
        '
        Me.CaptureOptionCToolStripMenuItem.Name = "CaptureOptionCToolStripMenuItem"
        Me.CaptureOptionCToolStripMenuItem.Text = "Capture Option(&C)"
        '
        'QuickSaveOptionQToolStripMenuItem
        '
        Me.QuickSaveOptionQToolStripMenuItem.Name = "QuickSaveOptionQToolStripMenuItem"
        Me.QuickSaveOptionQToolStripMenuItem.Text = "QuickSave Option(&Q)"
        '
        'PortraitOptionPToolStripMenuItem
        '
        Me.PortraitOptionPToolStripMenuItem.Name = "PortraitOptionPToolStripMenuItem"
        Me.PortraitOptionPToolStripMenuItem.Text = "Portrait Option(&P)"
        '
        'HidePlOption
        '
        Me.HidePlOption.Name = "HidePlOption"
        Me.HidePlOption.Text = "Hide Panel Option"
        '
        'HelpHToolStripMenuItem
        '
        Me.HelpHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutTALDANEX8ToolStripMenuItem})
        Me.HelpHToolStripMenuItem.Name = "HelpHToolStripMenuItem"
        Me.HelpHToolStripMenuItem.Text = "Help(&H)"
        '
        'AboutTALDANEX8ToolStripMenuItem
        '
        Me.AboutTALDANEX8ToolStripMenuItem.Name = "AboutTALDANEX8ToolStripMenuItem"
        Me.AboutTALDANEX8ToolStripMenuItem.Text = "About TALDANEX(&8)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbOutput})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 578)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(642, 22)
        Me.StatusStrip1.TabIndex = 2
        '
        'lbOutput
        '
        Me.lbOutput.Name = "lbOutput"
        Me.lbOutput.Size = New System.Drawing.Size(0, 17)
        '
        'RadPanel1
        '
        Me.RadPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RadPanel1.Controls.Add(Me.RBSXGAR)
        Me.RadPanel1.Controls.Add(Me.RBVGA2)
        Me.RadPanel1.Controls.Add(Me.btn50)
        Me.RadPanel1.Controls.Add(Me.Button1)
        Me.RadPanel1.Controls.Add(Me.btn100)
        Me.RadPanel1.Controls.Add(Me.btnFit)
        Me.RadPanel1.Controls.Add(Me.btnStretch)
        Me.RadPanel1.Controls.Add(Me.RbFullScreen)
        Me.RadPanel1.Controls.Add(Me.Panel2)
        Me.RadPanel1.Controls.Add(Me.RbeSnap)
        Me.RadPanel1.Controls.Add(Me.RbeStill)
        Me.RadPanel1.Controls.Add(Me.RbOption)
        Me.RadPanel1.Controls.Add(Me.RbRecord1)
        Me.RadPanel1.Controls.Add(Me.RbStop1)
        Me.RadPanel1.Controls.Add(Me.RadSetting)
        Me.RadPanel1.Controls.Add(Me.btnTool)
        Me.RadPanel1.Controls.Add(Me.Panel3)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPanel1.Location = New System.Drawing.Point(0, 24)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(642, 60)
        Me.RadPanel1.TabIndex = 1
        '
        'RBSXGAR
        '
        Me.RBSXGAR.Location = New System.Drawing.Point(9, 8)
        Me.RBSXGAR.Name = "RBSXGAR"
        Me.RBSXGAR.Size = New System.Drawing.Size(37, 44)
        Me.RBSXGAR.TabIndex = 0
        Me.RBSXGAR.Text = "SXGA"
        Me.ToolTip1.SetToolTip(Me.RBSXGAR, "SXGA 15fps로 전환합니다.")
        Me.RBSXGAR.UseVisualStyleBackColor = True
        '
        'RBVGA2
        '
        Me.RBVGA2.Location = New System.Drawing.Point(45, 8)
        Me.RBVGA2.Name = "RBVGA2"
        Me.RBVGA2.Size = New System.Drawing.Size(37, 44)
        Me.RBVGA2.TabIndex = 1
        Me.RBVGA2.Text = "VGA"
        Me.ToolTip1.SetToolTip(Me.RBVGA2, "VGA 30fps로 전환합니다.")
        Me.RBVGA2.UseVisualStyleBackColor = True
        '
        'btn50
        '
        Me.btn50.Location = New System.Drawing.Point(89, 8)
        Me.btn50.Name = "btn50"
        Me.btn50.Size = New System.Drawing.Size(34, 44)
        Me.btn50.TabIndex = 2
        Me.btn50.Text = "50%"
        Me.btn50.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(89, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 44)
        Me.Button1.TabIndex = 3
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn100
        '
        Me.btn100.Location = New System.Drawing.Point(122, 8)
        Me.btn100.Name = "btn100"
        Me.btn100.Size = New System.Drawing.Size(36, 44)
        Me.btn100.TabIndex = 4
        Me.btn100.Text = "100%"
        Me.btn100.UseVisualStyleBackColor = True
        '
        'btnFit
        '
        Me.btnFit.Location = New System.Drawing.Point(157, 8)
        Me.btnFit.Name = "btnFit"
        Me.btnFit.Size = New System.Drawing.Size(34, 44)
        Me.btnFit.TabIndex = 5
        Me.btnFit.Text = "Fit"
        Me.btnFit.UseVisualStyleBackColor = True
        '
        'btnStretch
        '
        Me.btnStretch.Location = New System.Drawing.Point(190, 8)
        Me.btnStretch.Name = "btnStretch"
        Me.btnStretch.Size = New System.Drawing.Size(34, 44)
        Me.btnStretch.TabIndex = 6
        Me.btnStretch.Text = "Str"
        Me.btnStretch.UseVisualStyleBackColor = True
        '
        'RbFullScreen
        '
        Me.RbFullScreen.Location = New System.Drawing.Point(232, 8)
        Me.RbFullScreen.Name = "RbFullScreen"
        Me.RbFullScreen.Size = New System.Drawing.Size(34, 44)
        Me.RbFullScreen.TabIndex = 7
        Me.RbFullScreen.Text = "Full"
        Me.ToolTip1.SetToolTip(Me.RbFullScreen, "전체화면으로 전환합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F5")
        Me.RbFullScreen.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lbStatusStrip)
        Me.Panel2.Controls.Add(Me.lbFramerate)
        Me.Panel2.Controls.Add(Me.lbResolution)
        Me.Panel2.Location = New System.Drawing.Point(274, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(106, 45)
        Me.Panel2.TabIndex = 8
        '
        'lbStatusStrip
        '
        Me.lbStatusStrip.AutoSize = True
        Me.lbStatusStrip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatusStrip.Location = New System.Drawing.Point(14, 4)
        Me.lbStatusStrip.Name = "lbStatusStrip"
        Me.lbStatusStrip.Size = New System.Drawing.Size(74, 16)
        Me.lbStatusStrip.TabIndex = 0
        Me.lbStatusStrip.Text = "00 : 00 : 00"
        '
        'lbFramerate
        '
        Me.lbFramerate.AutoSize = True
        Me.lbFramerate.Location = New System.Drawing.Point(8, 25)
        Me.lbFramerate.Name = "lbFramerate"
        Me.lbFramerate.Size = New System.Drawing.Size(37, 14)
        Me.lbFramerate.TabIndex = 1
        Me.lbFramerate.Text = "Frame"
        '
        'lbResolution
        '
        Me.lbResolution.AutoSize = True
        Me.lbResolution.Location = New System.Drawing.Point(62, 25)
        Me.lbResolution.Name = "lbResolution"
        Me.lbResolution.Size = New System.Drawing.Size(22, 14)
        Me.lbResolution.TabIndex = 2
        Me.lbResolution.Text = "Sig"
        '
        'RbeSnap
        '
        Me.RbeSnap.Location = New System.Drawing.Point(388, 8)
        Me.RbeSnap.Name = "RbeSnap"
        Me.RbeSnap.Size = New System.Drawing.Size(36, 44)
        Me.RbeSnap.TabIndex = 9
        Me.RbeSnap.Text = "Snap"
        Me.ToolTip1.SetToolTip(Me.RbeSnap, "현재 영상을 빠르게 저장합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F6")
        Me.RbeSnap.UseVisualStyleBackColor = True
        '
        'RbeStill
        '
        Me.RbeStill.Location = New System.Drawing.Point(423, 8)
        Me.RbeStill.Name = "RbeStill"
        Me.RbeStill.Size = New System.Drawing.Size(34, 44)
        Me.RbeStill.TabIndex = 10
        Me.RbeStill.Text = "Still"
        Me.ToolTip1.SetToolTip(Me.RbeStill, "현재 영상을 파일로 저장합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F7")
        Me.RbeStill.UseVisualStyleBackColor = True
        '
        'RbOption
        '
        Me.RbOption.Location = New System.Drawing.Point(456, 8)
        Me.RbOption.Name = "RbOption"
        Me.RbOption.Size = New System.Drawing.Size(34, 44)
        Me.RbOption.TabIndex = 11
        Me.RbOption.Text = "Opt"
        Me.ToolTip1.SetToolTip(Me.RbOption, "빠른 저장 옵션을 설정합니다.")
        Me.RbOption.UseVisualStyleBackColor = True
        '
        'RbRecord1
        '
        Me.RbRecord1.ForeColor = System.Drawing.Color.Red
        Me.RbRecord1.Location = New System.Drawing.Point(498, 8)
        Me.RbRecord1.Name = "RbRecord1"
        Me.RbRecord1.Size = New System.Drawing.Size(34, 44)
        Me.RbRecord1.TabIndex = 12
        Me.RbRecord1.Text = "Rec"
        Me.ToolTip1.SetToolTip(Me.RbRecord1, "현재 영상을 녹화합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F8")
        Me.RbRecord1.UseVisualStyleBackColor = True
        '
        'RbStop1
        '
        Me.RbStop1.Location = New System.Drawing.Point(531, 8)
        Me.RbStop1.Name = "RbStop1"
        Me.RbStop1.Size = New System.Drawing.Size(34, 44)
        Me.RbStop1.TabIndex = 13
        Me.RbStop1.Text = "Stop"
        Me.ToolTip1.SetToolTip(Me.RbStop1, "영상녹화를 정지합니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F9")
        Me.RbStop1.UseVisualStyleBackColor = True
        '
        'RadSetting
        '
        Me.RadSetting.Location = New System.Drawing.Point(564, 8)
        Me.RadSetting.Name = "RadSetting"
        Me.RadSetting.Size = New System.Drawing.Size(34, 44)
        Me.RadSetting.TabIndex = 14
        Me.RadSetting.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.RadSetting, "녹화 옵션을 설정합니다.")
        Me.RadSetting.UseVisualStyleBackColor = True
        '
        'btnTool
        '
        Me.btnTool.Location = New System.Drawing.Point(606, 8)
        Me.btnTool.Name = "btnTool"
        Me.btnTool.Size = New System.Drawing.Size(34, 44)
        Me.btnTool.TabIndex = 15
        Me.btnTool.Text = "Tool"
        Me.ToolTip1.SetToolTip(Me.btnTool, "툴바를 숨깁니다." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "단축키: F10")
        Me.btnTool.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(642, 1)
        Me.Panel3.TabIndex = 16
        '
        'AxltmmCaptureCtrl1
        '
        Me.AxltmmCaptureCtrl1.BackColor = System.Drawing.Color.Black
        Me.AxltmmCaptureCtrl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxltmmCaptureCtrl1.Location = New System.Drawing.Point(0, 84)
        Me.AxltmmCaptureCtrl1.Name = "AxltmmCaptureCtrl1"
        Me.AxltmmCaptureCtrl1.Size = New System.Drawing.Size(642, 494)
        Me.AxltmmCaptureCtrl1.TabIndex = 3
        '
        'AxltmmCheck
        '
        Me.AxltmmCheck.Location = New System.Drawing.Point(0, 84)
        Me.AxltmmCheck.Name = "AxltmmCheck"
        Me.AxltmmCheck.Size = New System.Drawing.Size(16, 16)
        Me.AxltmmCheck.TabIndex = 4
        Me.AxltmmCheck.Visible = False
        '
        'PanelQuick
        '
        Me.PanelQuick.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelQuick.Controls.Add(Me.lbQuick)
        Me.PanelQuick.Location = New System.Drawing.Point(467, 99)
        Me.PanelQuick.Name = "PanelQuick"
        Me.PanelQuick.Size = New System.Drawing.Size(150, 32)
        Me.PanelQuick.TabIndex = 5
        Me.PanelQuick.Visible = False
        '
        'lbQuick
        '
        Me.lbQuick.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbQuick.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbQuick.Name = "lbQuick"
        Me.lbQuick.Text = "빠른 저장"
        Me.lbQuick.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PlRecording
        '
        Me.PlRecording.BackColor = System.Drawing.Color.Black
        Me.PlRecording.Controls.Add(Me.lbRecording)
        Me.PlRecording.Location = New System.Drawing.Point(36, 510)
        Me.PlRecording.Name = "PlRecording"
        Me.PlRecording.Size = New System.Drawing.Size(80, 32)
        Me.PlRecording.TabIndex = 6
        Me.PlRecording.Visible = False
        '
        'lbRecording
        '
        Me.lbRecording.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbRecording.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRecording.ForeColor = System.Drawing.Color.Red
        Me.lbRecording.Name = "lbRecording"
        Me.lbRecording.Text = "REC"
        Me.lbRecording.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RecordTimer
        '
        Me.RecordTimer.Interval = 1000
        '
        'RecordingTimer
        '
        Me.RecordingTimer.Interval = 500
        '
        'DeviceTimer
        '
        Me.DeviceTimer.Interval = 1000
        '
        'USBTimer
        '
        Me.USBTimer.Interval = 2000
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(642, 600)
        Me.Controls.Add(Me.PanelQuick)
        Me.Controls.Add(Me.PlRecording)
        Me.Controls.Add(Me.AxltmmCaptureCtrl1)
        Me.Controls.Add(Me.AxltmmCheck)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "UF-10 USB Viewer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.RadPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelQuick.ResumeLayout(False)
        Me.PlRecording.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbQuick As System.Windows.Forms.Label
    Friend WithEvents lbRecording As System.Windows.Forms.Label

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FunctionFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClipBoardBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickSaveQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StillImageTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecordAVICToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopAVISToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoCapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitToWindowTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StretchToWindowSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InputSXGA15Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputVGA30Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CaptureOptionCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickSaveOptionQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortraitOptionPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutTALDANEX8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lbOutput As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RadPanel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RBVGA2 As System.Windows.Forms.Button
    Friend WithEvents RBSXGAR As System.Windows.Forms.Button
    Friend WithEvents RadSetting As System.Windows.Forms.Button
    Friend WithEvents RbStop1 As System.Windows.Forms.Button
    Friend WithEvents RbRecord1 As System.Windows.Forms.Button
    Friend WithEvents RbOption As System.Windows.Forms.Button
    Friend WithEvents RbeStill As System.Windows.Forms.Button
    Friend WithEvents RbeSnap As System.Windows.Forms.Button
    Friend WithEvents RbFullScreen As System.Windows.Forms.Button
    Friend WithEvents AxltmmCaptureCtrl1 As AxLTMMLib.AxltmmCaptureCtrl
    Friend WithEvents AxltmmCheck As AxLTMMLib.AxltmmCaptureCtrl
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StartUpTimer As System.Windows.Forms.Timer
    Friend WithEvents modetimer2 As System.Windows.Forms.Timer
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog

End Class
