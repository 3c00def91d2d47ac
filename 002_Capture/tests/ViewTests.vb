''' <summary>
''' How the video is shown: size modes, full screen with the mini control, input resolution,
''' portrait crop and the toolbar.
''' </summary>
Public Class ViewTests
    Implements IDisposable

    Private Main As MainForm

    Public Sub New()
        ' Saved before StartMain so the new form reads it at start; the full-screen test then
        ' waits at most 3000 ms for the mini control to hide.
        SaveSettings("HideTime", 400)
        Main = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain(Main)
    End Sub

    Private ReadOnly Property Video As AxLTMMLib.AxltmmCaptureCtrl
        Get
            Return Main.AxltmmCaptureCtrl1
        End Get
    End Property

    Private Function Picture() As Size
        ' Mode 6 is still mode: GetStillPicture throws outside it, and StopCapture leaves it so
        ' the next call can enter it again.
        Video.StartCapture(6)
        Picture = Video.GetStillPicture(1000).Size
        Video.StopCapture()
    End Function

    <Fact>
    Public Sub ViewSizesSetTheSizeModeCheckOneItemAndAreSaved()
        Dim items = {Main.ToolStripMenuItem2, Main.ToolStripMenuItem3, Main.FitToWindowTToolStripMenuItem, Main.StretchToWindowSToolStripMenuItem}
        ' Each row holds an action, the size mode it must set (0 fit, 1 stretch, 2 normal, 4 half)
        ' and the index in items that must be the only checked entry.
        Dim views = New(Go As Action, Mode As Integer, Item As Integer)() {
            (Sub() Press(Main, Keys.F1), 4, 0),
            (Sub() Main.btn100.PerformClick(), 2, 1),
            (Sub() Main.FitToWindowTToolStripMenuItem.PerformClick(), 0, 2),
            (Sub() Main.btnStretch.PerformClick(), 1, 3),
            (Sub() Press(Main.MiniControl, Keys.F2), 2, 1)}
        For Each view In views
            view.Go()
            Assert.Equal(view.Mode, CInt(Video.VideoWindowSizeMode))
            ' Comparing with a one-element array proves exactly one menu item is checked.
            Assert.Equal({view.Item}, Enumerable.Range(0, 4).Where(Function(i) items(i).Checked))
        Next
        ' Closing the form saves the settings; the last view, F2 on the mini control, chose normal
        ' size.
        CloseMain(Main)
        Assert.Equal("2", Setting("WindowRatio"))
    End Sub

    <Fact>
    Public Sub FullScreenShowsTheMiniControlThatHidesAndReturnsAndEscGoesBack()
        Press(Main, Keys.F5)
        Assert.Equal(FormBorderStyle.None, Main.FormBorderStyle)
        Assert.Equal(Screen.FromControl(Main).Bounds.Size, Video.Size)
        Assert.True(Main.MiniControl.Visible)
        Assert.True(PumpUntil(Function() Not Main.MiniControl.Visible, 3000))

        ' OnMouseMove is protected, so it is called through reflection, as a real mouse move over
        ' the video would raise it.
        CallHidden(GetType(Control), "OnMouseMove", Video, New MouseEventArgs(MouseButtons.None, 0, Main.XPosi + 9, Main.YPosi + 9, 0))
        Assert.True(Main.MiniControl.Visible)

        Main.MiniControl.BtnRecordMini.PerformClick()
        Dim seen As New HashSet(Of Boolean)
        ' HashSet.Add is true only for a new value, so the wait ends once PlRecording has been
        ' seen both shown and hidden.
        PumpUntil(Function() seen.Add(Main.PlRecording.Visible) AndAlso seen.Count = 2, 3000)
        Assert.Equal(2, seen.Count)
        Main.MiniControl.btnStopMini.PerformClick()
        Assert.False(TALDANEXModule.g_Recording)

        Press(Main.MiniControl, Keys.Escape)
        Assert.Equal(FormBorderStyle.Sizable, Main.FormBorderStyle)
        Assert.Equal(DockStyle.Fill, Video.Dock)
        Assert.False(Main.MiniControl.Visible)
        Assert.True(Main.MenuStrip1.Visible)
    End Sub

    <Fact>
    Public Sub InputResolutionSelectsTheCaptureSizeAndTheFrameRate()
        Main.RBSXGAR.PerformClick()
        Assert.True(Video.VideoCaptureSizes.Item(1).Selected)
        ' Capture size item 1 is 1280x1024, and choosing it also changes the form height and the
        ' frame-rate label.
        Assert.Equal(New Size(1280, 1024), Picture())
        Assert.Equal(660, Main.Height)
        Assert.Equal("15FPS", Main.lbFramerate.Text)
        Assert.True(Main.InputSXGA15Tool.Checked)

        Main.InputVGA30Tool.PerformClick()
        Assert.True(Video.VideoCaptureSizes.Item(0).Selected)
        Assert.Equal(New Size(640, 480), Picture())
        Assert.Equal(628, Main.Height)
        Assert.Equal("30FPS", Main.lbFramerate.Text)
        Assert.Equal("VGA", Main.lbResolution.Text)
    End Sub

    <Fact>
    Public Sub PortraitCropsThePictureIsSavedAndComesBackAtStart()
        Main.PoToolStripMenuItem.PerformClick()
        ' Portrait crops the 640x480 frame to 360x480 and disables SXGA input and the first record
        ' option.
        Assert.Equal(New Size(360, 480), Picture())
        Assert.False(Main.RbRecord1.Enabled)
        Assert.False(Main.InputSXGA15Tool.Enabled)
        CloseMain(Main)
        Assert.Equal("True", Setting("CropMode"))

        ' A new form reads CropMode back and starts with the crop on.
        Main = StartMain()
        Assert.True(Main.PoToolStripMenuItem.Checked)
        Assert.Equal(New Size(360, 480), Picture())
        Main.PoToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(640, 480), Picture())
        Assert.True(Main.RbRecord1.Enabled)
        Assert.True(Main.InputSXGA15Tool.Enabled)
    End Sub

    <Fact>
    Public Sub TheToolbarHidesAndShowsAndTheVideoTakesItsPlace()
        ' Kept to check that the video moves up while the toolbar is hidden and returns to the
        ' same place when it shows again.
        Dim top = Video.Top
        Press(Main, Keys.F10)
        Assert.False(Main.RadPanel1.Visible)
        Assert.False(Main.MenuPanel.Checked)
        Assert.True(Video.Top < top)
        Main.MenuPanel.PerformClick()
        Assert.True(Main.RadPanel1.Visible)
        Assert.Equal(top, Video.Top)
        Main.btnTool.PerformClick()
        Assert.False(Main.RadPanel1.Visible)
    End Sub
End Class
