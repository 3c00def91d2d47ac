''' <summary>
''' Starting the program, the single instance, the settings kept between starts, and the camera
''' checks (unplugged, USB 1.1) that close it.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly DevicesFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices.txt")
    Private ReadOnly Devices As String = IO.File.ReadAllText(DevicesFile)

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(DevicesFile, Devices)
        For Each f In Application.OpenForms.OfType(Of MainForm)().ToList()
            CloseMain(f)
        Next
    End Sub

    ''' <summary>
    ''' The shipped device list with the camera's line changed by edit.
    ''' </summary>
    Private Sub ChangeCamera(ByVal edit As Func(Of String, String))
        IO.File.WriteAllLines(DevicesFile, Devices.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None).
            Select(Function(line) If(line.StartsWith("video|"), edit(line), line)).ToArray())
    End Sub

    <Fact>
    Public Sub StartShowsTheSplashThenLiveVideoWithTheSavedSettings()
        SaveSettings("WindowRatio", 3, "OutputSignal", True)
        ResetState()
        ' A mutex handle that an earlier start left open is closed.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Dim pictures As New List(Of Bitmap)
        Dim camera, sxga, preview As Boolean
        Dim sizeMode As LTMMLib.ltmmSizeMode = CType(-1, LTMMLib.ltmmSizeMode)
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim shown = Application.OpenForms.OfType(Of MainForm)().FirstOrDefault()
                If shown Is Nothing OrElse TALDANEXModule.demoThread Is Nothing Then Exit Sub
                timer.Stop()
                Dim video = shown.AxltmmCaptureCtrl1
                camera = video.VideoDevices.Item(0).Selected
                sxga = video.VideoCaptureSizes.Item(1).Selected AndAlso shown.lbResolution.Text = "SXGA"
                preview = video.Preview AndAlso video.Visible
                sizeMode = video.VideoWindowSizeMode
                video.StartCapture(6)
                pictures.Add(CType(video.GetStillPicture(1000), Bitmap))
                Pump(300)
                pictures.Add(CType(video.GetStillPicture(1000), Bitmap))
                video.StopCapture()
                ' Closing would recurse under Mono (see TestWindow); disposing ends Application.Run.
                shown.Dispose()
            End Sub
        timer.Start()
        MainForm.main()
        timer.Dispose()

        Dim splash = Global.Capture.My.MyProject.Forms.m_SplashScreen1
        Assert.True(splash IsNot Nothing AndAlso splash.IsDisposed)
        Assert.True(camera)
        Assert.True(sxga)
        Assert.True(preview)
        Assert.Equal(LTMMLib.ltmmSizeMode.ltmmFit, sizeMode)
        Assert.Equal(New Size(1280, 1024), pictures(0).Size)
        Assert.False(SamePixels(pictures(0), pictures(1)))
    End Sub

    Private Function SamePixels(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For y = 0 To a.Height - 1 Step 7
            For x = 0 To a.Width - 1 Step 7
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub ASecondStartWarnsAndOpensNoWindow()
        ' The first instance holds the mutex on a thread of its own until the second has started.
        Dim started As New Threading.ManualResetEvent(False), finished As New Threading.ManualResetEvent(False)
        Dim first As New Threading.Thread(
            Sub()
                Using running As New Threading.Mutex(True, "MyMutex")
                    started.Set()
                    finished.WaitOne()
                    running.ReleaseMutex()
                End Using
            End Sub)
        first.Start()
        started.WaitOne()
        Assert.Equal("UF-10 Error", Answer("OK", AddressOf MainForm.main))
        finished.Set()
        first.Join()
        Assert.Empty(Application.OpenForms.OfType(Of MainForm)())
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsAndTheNextStartLoadsThem()
        SaveSettings()
        Dim f = StartMain()
        TALDANEXModule.WindowRatio = 4
        TALDANEXModule.SnapshotQual = 5
        TALDANEXModule.HideTime = 1500
        TALDANEXModule.AutoCaptureTime = 60
        CloseMain(f)
        Assert.Equal("4", Setting("WindowRatio"))
        Assert.Equal(CaptureFolder, Setting("CapturePath"))

        TALDANEXModule.WindowRatio = 2
        TALDANEXModule.SnapshotQual = 15
        TALDANEXModule.HideTime = 0
        TALDANEXModule.AutoCaptureTime = 0
        f = StartMain()
        Assert.Equal(LTMMLib.ltmmSizeMode.ltmmStretchToWindow, f.AxltmmCaptureCtrl1.VideoWindowSizeMode)
        Assert.Equal(5, TALDANEXModule.SnapshotQual)
        Assert.Equal(1500, TALDANEXModule.HideTime)
        Assert.Equal(60, TALDANEXModule.AutoCaptureTime)
        Assert.Equal(CaptureFolder, f.lbOutput.Text)
    End Sub

    <Fact>
    Public Sub AnotherDeviceInTheCamerasPlaceWarnsSavesAndCloses()
        SaveSettings()
        Dim f = StartMain()
        TALDANEXModule.WindowRatio = 1
        ChangeCamera(Function(line) line.Replace("vid_0839&pid_1095", "vid_1234&pid_5678"))
        Assert.Equal("UF-10 Error", Answer("OK", Sub() PumpUntil(Function() f.IsDisposed, 10000)))
        Assert.True(f.IsDisposed)
        Assert.Equal("1", Setting("WindowRatio"))
    End Sub

    <Fact>
    Public Sub ACameraUnpluggedFromAShrunkListSavesAndExits()
        SaveSettings()
        Dim f = StartMain()
        TALDANEXModule.WindowRatio = 3
        ChangeCamera(Function(line) "")
        Assert.Null(Answer("OK", Sub() PumpUntil(Function() f.IsDisposed, 10000)))
        Assert.True(f.IsDisposed)
        Assert.True(f.g_AppExit)
        Assert.Equal("3", Setting("WindowRatio"))
    End Sub

    <Fact>
    Public Sub AUsb11CameraWarnsResetsTheSettingsAndCloses()
        SaveSettings("WindowRatio", 4, "Snapshotqual", 5)
        ChangeCamera(Function(line) line.Replace(",1280x1024", ""))
        Dim f As MainForm = Nothing
        Assert.Equal("UF-10 Error", Answer("OK", Sub()
                                                     f = StartMain()
                                                     PumpUntil(Function() f.IsDisposed, 10000)
                                                 End Sub))
        Assert.True(f.IsDisposed)
        Assert.Equal("2", Setting("WindowRatio"))
        Assert.Equal("15", Setting("Snapshotqual"))
        Assert.Equal("C:\QuavilorTALDANEX\UF10 USB Viewer\AVI", Setting("CapturePath"))
    End Sub
End Class
