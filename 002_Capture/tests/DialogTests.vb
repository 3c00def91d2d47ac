''' <summary>
''' The option dialogs and the about box: OK keeps a change, Cancel leaves the settings.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own window, opened by the
    ''' constructor and closed by Dispose.
    ''' </summary>
    Private ReadOnly Main As MainForm

    Public Sub New()
        ' Clears the settings key and the work folder, writes the two test folders, then stores
        ' RecordFrame 15 and SaveQuality 48, so each test opens the dialogs from the same stored
        ' values.
        SaveSettings("RecordFrame", 15, "SaveQuality", 48)
        Main = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' CloseMain closes the window only if it is not already disposed, then pumps messages for
        ' 300 ms so the close handlers finish before the next test.
        CloseMain(Main)
    End Sub

    <Fact>
    Public Sub CaptureOptionsOkKeepsTheChoicesAndCancelLeavesThem()
        Dim folder = IO.Path.Combine(Work, "other")
        ' PerformClick blocks while the modal dialog is open. Answer's timer fills the fields
        ' through prepare and then clicks OK inside that loop, so the asserts below see the
        ' settings after the dialog has closed.
        Answer("OK", Sub() Main.RadSetting.PerformClick(),
               Sub(dialog)
                   Dim options = CType(dialog, Recording)
                   options.txtFolderPath.Text = folder
                   options.ChkAudio.Checked = False
                   options.NumQuality.Value = 30
                   options.NumTimeLimit.Value = 60
                   options.Rad10.Checked = True
                   options.ChkHideOSD.Checked = True
               End Sub)
        Assert.Equal(folder, TALDANEXModule.strFolderPath)
        Assert.Equal(folder, Main.lbOutput.Text)
        Assert.False(TALDANEXModule.AudioDeviceIndex)
        Assert.Equal(30, TALDANEXModule.MPEGQuality)
        ' TimeLimit holds a string, so the number 60 is compared as "60".
        Assert.Equal("60", TALDANEXModule.TimeLimit)
        Assert.Equal(10, TALDANEXModule.FrameRateNumber)
        Assert.True(TALDANEXModule.HideOSD)

        ' The menu item opens the same Recording dialog. Cancel after choosing Rad5 must leave the
        ' frame rate at 10.
        Answer("Cancel", Sub() Main.CaptureOptionCToolStripMenuItem.PerformClick(),
               Sub(dialog) CType(dialog, Recording).Rad5.Checked = True)
        Assert.Equal(10, TALDANEXModule.FrameRateNumber)

        ' After switching to SXGA, the dialog disables Rad30. Its state is read inside prepare,
        ' and offers30 starts True, so the assert fails if the dialog never opened.
        Main.RBSXGAR.PerformClick()
        Dim offers30 = True
        Answer("Cancel", Sub() Main.RadSetting.PerformClick(), Sub(dialog) offers30 = CType(dialog, Recording).Rad30.Enabled)
        Assert.False(offers30)
    End Sub

    <Fact>
    Public Sub QuickSaveOptionsNeedAPathAndKeepTheTypedPathAndTheQuality()
        ' okWithoutPath starts True, so the assert only passes when prepare actually saw a
        ' disabled OK button.
        Dim okWithoutPath = True, typed = IO.Path.Combine(Work, "typed")
        Answer("OK", Sub() Main.RbOption.PerformClick(),
               Sub(dialog)
                   Dim options = CType(dialog, Quicksave)
                   options.txtSnapFileName.Text = ""
                   okWithoutPath = options.BtnOK.Enabled
                   ' A path is typed after the check so that OK can be clicked.
                   options.txtSnapFileName.Text = typed
                   options.Radhigh.Checked = True
               End Sub)
        Assert.False(okWithoutPath)
        Assert.Equal(5, TALDANEXModule.SnapshotQual)
        Assert.Equal(typed, TALDANEXModule.strKeypath)
    End Sub

    <Fact>
    Public Sub PortraitOptionsComputeTheCropEdgesOfACustomRatio()
        ' These start values make the asserts fail if prepare never ran.
        Dim okWhenWide = True, okWhenEmpty = True, typed = ""
        Answer("OK", Sub() Main.PortraitOptionPToolStripMenuItem.PerformClick(),
               Sub(dialog)
                   Dim options = CType(dialog, Portrait)
                   options.RadRadioButton5.Checked = True
                   ' A 4:3 ratio is wider than tall, which must disable OK. An empty width must
                   ' disable it too.
                   options.RadTextWidth.Text = "4"
                   options.RadTextHeight.Text = "3"
                   okWhenWide = options.btnOK.Enabled
                   options.RadTextWidth.Text = "2"
                   options.RadTextWidth.Text = ""
                   okWhenEmpty = options.btnOK.Enabled
                   ' Typing "x2" leaves "2" in the box.
                   options.RadTextWidth.Text = "x2"
                   typed = options.RadTextWidth.Text
               End Sub)
        Assert.False(okWhenWide)
        Assert.False(okWhenEmpty)
        Assert.Equal("2", typed)
        ' The 2:3 edges match a centred crop: 480·2/3 = 320 wide inside 640 runs from 160 to 480,
        ' and 1024·2/3 ≈ 683 inside 1280 leaves a left edge of 299.
        Assert.Equal(5, TALDANEXModule.PictureRate)
        Assert.Equal(160, TALDANEXModule.PortraitLeftVGA)
        Assert.Equal(480, TALDANEXModule.PortraitRightVGA)
        Assert.Equal(299, TALDANEXModule.PortraitLeftSXGA)

        Answer("OK", Sub() Main.PortraitOptionPToolStripMenuItem.PerformClick(),
               Sub(dialog) CType(dialog, Portrait).RadPort57.Checked = True)
        Assert.Equal(2, TALDANEXModule.PictureRate)
        Assert.Equal(149, TALDANEXModule.PortraitLeftVGA)
        Assert.Equal(492, TALDANEXModule.PortraitRightVGA)
    End Sub

    <Fact>
    Public Sub HidePanelOptionSetsTheHideTime()
        Answer("OK", Sub() Main.HidePlOption.PerformClick(), Sub(dialog) CType(dialog, HidePanel).NumHideTime.Value = 1500)
        Assert.Equal(1500, TALDANEXModule.HideTime)
        ' Cancel with 0 must keep the 1500 saved by OK.
        Answer("Cancel", Sub() Main.HidePlOption.PerformClick(), Sub(dialog) CType(dialog, HidePanel).NumHideTime.Value = 0)
        Assert.Equal(1500, TALDANEXModule.HideTime)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        Dim shown As String = ""
        Answer("OK", Sub() Main.AboutTALDANEX8ToolStripMenuItem.PerformClick(),
               Sub(dialog) shown = CType(dialog, AboutTALDANEX).lbProductName.Text & " " & CType(dialog, AboutTALDANEX).lbVersion.Text)
        Assert.Contains("Capture", shown)
        Assert.Contains(GetType(MainForm).Assembly.GetName().Version.ToString(), shown)
    End Sub
End Class
