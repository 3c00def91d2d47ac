Partial Class MainForm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents QuickSaveOptopmQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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
