Imports System.Drawing.Imaging

''' <summary>
''' Pictures and recordings from the camera: clipboard, quick save, still image, record, stop,
''' auto capture, print, and the board's record status.
''' </summary>
Public Class CaptureTests
    Implements IDisposable

    Private ReadOnly Main As MainForm

    Public Sub New()
        SaveSettings("RecordFrame", 10)
        Main = StartMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMain(Main)
    End Sub

    ''' <summary>
    ''' Mono's clipboard keeps no image, so what is seen is that the picture was taken and handed to
    ''' the clipboard without the error box, and that F11 is ready again.
    ''' </summary>
    <Fact>
    Public Sub ClipBoardTakesThePictureFromTheMenuAndF11()
        Assert.Null(Answer("OK", Sub() Main.ClipBoardBToolStripMenuItem.PerformClick()))
        Assert.Null(Answer("OK", Sub() Press(Main, Keys.F11)))
        Assert.True(Main.ClipIndex)
    End Sub

    ''' <summary>
    ''' With no camera selected there is no picture to take: the error box shows, and F11, on the
    ''' main window and on the mini control, is ready again.
    ''' </summary>
    <Fact>
    Public Sub AFailedClipboardGrabWarnsAndLeavesF11Ready()
        Main.AxltmmCaptureCtrl1.VideoDevices.Selection = -1
        For Each window As Form In {Main, Main.MiniControl}
            Assert.NotNull(Answer("OK", Sub() Press(window, Keys.F11)))
            Assert.True(Main.ClipIndex)
        Next
    End Sub

    <Fact>
    Public Sub QuickSaveWritesAJpegNamedByTheTimeAtTheSetQualityAndPausesTheButtons()
        TALDANEXModule.SnapshotQual = 90
        Main.RbeSnap.PerformClick()
        Assert.False(Main.RbeSnap.Enabled)
        Assert.True(PumpUntil(Function() Main.RbeSnap.Enabled, 3000))
        Pump(1000)
        TALDANEXModule.SnapshotQual = 5
        Press(Main, Keys.F6)

        Dim saved = SavedIn(QuickFolder, "\d{14}\.jpg").OrderBy(Function(p) p).ToArray()
        Assert.Equal(2, saved.Length)
        Dim stamp = Date.ParseExact(IO.Path.GetFileName(saved(1)).Substring(6, 14), "yyyyMMddHHmmss", Nothing)
        Assert.InRange((Date.Now - stamp).TotalSeconds, -1, 5)
        Using picture = Image.FromFile(saved(1))
            Assert.Equal(ImageFormat.Jpeg.Guid, picture.RawFormat.Guid)
            Assert.Equal(New Size(640, 480), picture.Size)
        End Using
        Assert.True(New IO.FileInfo(saved(1)).Length > New IO.FileInfo(saved(0)).Length)
    End Sub

    <Fact>
    Public Sub StillImageSavesTheChosenFormatUnderTheChosenNameAndCancelSavesNothing()
        Dim still = IO.Path.Combine(Work, "still.bmp")
        Main.SaveFileDialog1.FileName = still
        Main.SaveFileDialog1.FilterIndex = 2
        Assert.Equal("Save As", Answer("Save", Sub() Main.RbeStill.PerformClick()))
        Using picture = Image.FromFile(still)
            Assert.Equal(ImageFormat.Bmp.Guid, picture.RawFormat.Guid)
            Assert.Equal(New Size(640, 480), picture.Size)
        End Using

        Dim cancelled = IO.Path.Combine(Work, "cancelled.jpg")
        Main.SaveFileDialog1.FileName = cancelled
        Main.SaveFileDialog1.FilterIndex = 1
        Answer("Cancel", Sub() Press(Main, Keys.F7))
        Assert.False(IO.File.Exists(cancelled))
    End Sub

    ''' <summary>
    ''' A quick save into a folder that cannot be made, and a still into /proc, where no file can be
    ''' written: each save path warns, and the quick-save panel goes away.
    ''' </summary>
    <Fact>
    Public Sub ASaveThatFailsWarnsAndHidesTheQuickSavePanel()
        TALDANEXModule.strKeypath = "/proc/no-such-folder"
        For Each quick As Action In {Sub() Main.RbeSnap.PerformClick(), Sub() Press(Main, Keys.F6)}
            Assert.Equal("UF-10 Error", Answer("OK", quick))
            Assert.False(Main.PanelQuick.Visible)
        Next
        Main.SaveFileDialog1.FileName = "/proc/still.jpg"
        For Each still As Action In {Sub() Main.RbeStill.PerformClick(), Sub() Press(Main, Keys.F7), Sub() Main.StillImageTToolStripMenuItem.PerformClick()}
            Assert.Equal("UF-10 Error", Answer("OK", Sub() Answer("Save", still)))
        Next
    End Sub

    <Fact>
    Public Sub RecordWritesAnAviAtTheSetFrameRateAndStopFinishesIt()
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Main.RbRecord1.PerformClick()
        Assert.False(Main.RbRecord1.Enabled)
        Assert.True(Main.RbStop1.Enabled)
        Assert.True(Main.AxltmmCaptureCtrl1.AudioDevices.Item(0).Selected)
        Assert.True(PumpUntil(Function() Main.lbStatusStrip.Text = "00 : 00 : 01", 5000))
        Assert.Equal("00 : 00 : 01", Main.MiniControl.lbStatusStrip.Text)
        Press(Main, Keys.F9)
        Dim seconds = clock.Elapsed.TotalSeconds

        Assert.True(Main.RbRecord1.Enabled)
        Assert.False(Main.RbStop1.Enabled)
        Dim avi = AviInfo(SavedIn(CaptureFolder, "UF10_\d{10}\.avi").Single())
        Assert.Equal(10, avi.Rate)
        Assert.Equal("MJPG", avi.Handler)
        Assert.InRange(avi.Frames, CInt(seconds * 10) - 3, CInt(seconds * 10) + 2)
    End Sub

    <Fact>
    Public Sub TheElapsedTimeCarriesSecondsIntoMinutesAndMinutesIntoHours()
        Dim field = Function(name As String) GetType(MainForm).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        field("Time").SetValue(Main, 3599)
        field("Timesec").SetValue(Main, 59)
        field("Timemin").SetValue(Main, 59)
        field("Timehour").SetValue(Main, 0)
        CallHidden(GetType(Windows.Forms.Timer), "OnTick", Main.RecordTimer, EventArgs.Empty)
        Assert.Equal("00 : 59 : 59", Main.lbStatusStrip.Text)
        CallHidden(GetType(Windows.Forms.Timer), "OnTick", Main.RecordTimer, EventArgs.Empty)
        Assert.Equal("01 : 00 : 00", Main.lbStatusStrip.Text)
        Assert.Equal("01 : 00 : 00", Main.MiniControl.lbStatusStrip.Text)
    End Sub

    ''' <summary>
    ''' The MJPEG camera keeps an AVI target: the text after the last dot becomes avi, and a name
    ''' without a dot gives only the extension.
    ''' </summary>
    <Fact>
    Public Sub TheDefaultFormatSwapsTheExtensionForAvi()
        Dim video = Main.AxltmmCaptureCtrl1
        For Each swap In {("clip.take1.mpg", "clip.take1.avi"), ("clip", "avi")}
            video.TargetFile = swap.Item1
            video.TargetFormat = 11
            CallHidden(GetType(MainForm), "SetDefaultFormat", Main)
            Assert.Equal(swap.Item2, video.TargetFile)
            Assert.Equal(0, video.TargetFormat)
        Next
    End Sub

    ''' <summary>
    ''' Record and auto capture into a folder that cannot be written, then with no camera selected:
    ''' each warns and leaves the program as Stop does, ready to record again.
    ''' </summary>
    <Fact>
    Public Sub ARecordingThatCannotStartWarnsAndIsUndone()
        TALDANEXModule.strFolderPath = "/proc/no-such-folder"
        For attempt = 1 To 4
            If attempt = 3 Then
                TALDANEXModule.strFolderPath = CaptureFolder
                Main.AxltmmCaptureCtrl1.VideoDevices.Selection = -1
            End If
            If attempt Mod 2 = 1 Then
                Assert.Equal("UF-10 Error", Answer("OK", Sub() Press(Main, Keys.F8)))
            Else
                Answer("OK", Sub() Answer("OK", Sub() Main.AutoCapToolStripMenuItem.PerformClick()))
            End If
            Assert.False(TALDANEXModule.g_Recording)
            Assert.False(Main.RecordTimer.Enabled)
            Assert.False(Main.RbStop1.Enabled)
            Assert.True(Main.RbRecord1.Enabled)
            Assert.Equal(Color.Black, Main.lbFramerate.ForeColor)
            Assert.True(Main.AxltmmCaptureCtrl1.Visible)
        Next
    End Sub

    ''' <summary>
    ''' The names the next recordings can get stand for a full disk (/dev/full), so that the first
    ''' frame cannot be written.
    ''' </summary>
    <Fact>
    Public Sub AFailedWriteAbortsTheRecordingWithAWarning()
        Dim start = Date.Now
        For ahead = 0 To 9
            Dim target = CaptureFolder & "\UF10_" & start.AddSeconds(ahead).ToString("MMddHHmmss") & ".avi"
            Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("ln", "-s /dev/full """ & target & """") With {.UseShellExecute = False}).WaitForExit()
        Next
        Assert.Equal("UF-10 Error", Answer("OK", Sub() Main.RbRecord1.PerformClick()))
        Assert.False(TALDANEXModule.g_Recording)
        Assert.True(Main.RbRecord1.Enabled)
    End Sub

    <Fact>
    Public Sub TheTimeLimitCompletesTheRecording()
        TALDANEXModule.TimeLimit = "1"
        Press(Main, Keys.F8)
        Assert.False(Main.RbRecord1.Enabled)
        Assert.True(PumpUntil(Function() Main.RbRecord1.Enabled, 5000))
        Assert.False(TALDANEXModule.g_Recording)
        Assert.InRange(AviInfo(SavedIn(CaptureFolder, "UF10_\d{10}\.avi").Single()).Frames, 8, 13)
    End Sub

    <Fact>
    Public Sub AutoCaptureTakesAFramePerIntervalForTheTotalTimeAndCancelStartsNothing()
        Answer("Cancel", Sub() Main.AutoCapToolStripMenuItem.PerformClick())
        Assert.False(TALDANEXModule.g_Recording)

        Answer("OK", Sub() Main.AutoCapToolStripMenuItem.PerformClick(),
               Sub(dialog)
                   CType(dialog, AutoCap).NumTotalTime.Value = 3
                   CType(dialog, AutoCap).NumInterval.Value = 1
               End Sub)
        Assert.True(TALDANEXModule.g_Recording)
        Assert.True(PumpUntil(Function() Not TALDANEXModule.g_Recording, 8000))
        Dim avi = AviInfo(SavedIn(CaptureFolder, "UF10TL_\d{10}\.avi").Single())
        Assert.Equal(15, avi.Rate)
        Assert.InRange(avi.Frames, 3, 4)
    End Sub

    ''' <summary>
    ''' The print dialog is answered OK and the preview opens. With no printer installed the
    ''' preview can lay out no page (its error box is answered), so the page is drawn here through
    ''' the previewed document's own PrintPage handler.
    ''' </summary>
    <Fact>
    Public Sub PrintSavesTheStillAndTheDocumentDrawsItOnThePage()
        Dim document As Printing.PrintDocument = Nothing
        Dim dialogs As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler dialogs.Tick,
            Sub()
                For Each opened In Application.OpenForms.Cast(Of Form)().ToList()
                    Dim ok = opened.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")
                    If opened Is Main.PrintPreviewDialog1 AndAlso opened.Visible Then
                        document = Main.PrintPreviewDialog1.Document
                        opened.Close()
                    ElseIf opened IsNot Main AndAlso ok IsNot Nothing Then
                        ok.PerformClick()
                    End If
                Next
            End Sub
        dialogs.Start()
        Main.PrintPToolStripMenuItem.PerformClick()
        dialogs.Dispose()

        Using still = Image.FromFile("C:\Temp\123.bmp")
            Assert.Equal(New Size(640, 480), still.Size)
        End Using
        Using page As New Bitmap(850, 1100), paper = Graphics.FromImage(page)
            paper.Clear(Color.White)
            CallHidden(GetType(Printing.PrintDocument), "OnPrintPage", document,
                       New Printing.PrintPageEventArgs(paper, New Rectangle(0, 0, 850, 1100), New Rectangle(0, 0, 850, 1100), Nothing))
            ' The 640x480 still fills 705x545 from (65, 65): its red bar lands at (550, 247), its
            ' grey bottom right corner at (768, 608), and the paper stays white around it.
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(60, 60).ToArgb())
            Assert.True(page.GetPixel(550, 247).R > 200 AndAlso page.GetPixel(550, 247).G < 60)
            Assert.NotEqual(Color.White.ToArgb(), page.GetPixel(768, 608).ToArgb())
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(768, 612).ToArgb())
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(772, 400).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub WithHideOSDTheBoardRecordsWhileTheProgramDoesAndGetsTheQuality()
        TALDANEXModule.HideOSD = True
        TALDANEXModule.MPEGQuality = 40
        Main.RbRecord1.PerformClick()
        Assert.Equal(&H40, BoardStatus() And &H40)
        Assert.Equal(40, Register(58))
        Assert.True(PumpUntil(Function() TALDANEXModule.CaptureStatus, 3000))
        Main.RbStop1.PerformClick()
        Assert.Equal(0, BoardStatus() And &H40)
        Assert.Equal(16, Register(58))

        TALDANEXModule.TimeLimit = "1"
        Press(Main, Keys.F8)
        Assert.True(PumpUntil(Function() TALDANEXModule.CaptureStatus, 3000))
        Assert.True(PumpUntil(Function() Not TALDANEXModule.g_Recording, 5000))
        Assert.Equal(0, BoardStatus() And &H40)

        TALDANEXModule.TimeLimit = "60"
        Press(Main, Keys.F8)
        Assert.True(PumpUntil(Function() TALDANEXModule.CaptureStatus, 3000))
        Main.Close()
        Assert.Equal(0, BoardStatus() And &H40)
    End Sub

    Private Function BoardStatus() As Integer
        Dim value As Byte
        TALDANEXModule.etLib2_I2cRead(&H99, 1, 0, 1, value)
        Return value
    End Function

    Private Function Register(ByVal index As Integer) As Integer
        Dim value As Integer
        TALDANEXModule.etLib2_RegRead(index, 1, value)
        Return value
    End Function
End Class
