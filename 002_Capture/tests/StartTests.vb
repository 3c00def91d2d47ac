''' <summary>
''' Starting the program, the single instance, the settings kept between starts, and the camera
''' checks (unplugged, USB 1.1) that close it.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' The program reads its device list from this file. Tests rewrite it, so the shipped text is
    ''' kept in Devices and written back by Dispose.
    ''' </summary>
    Private ReadOnly DevicesFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices.txt")
    Private ReadOnly Devices As String = IO.File.ReadAllText(DevicesFile)

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(DevicesFile, Devices)
        ' Closes any main window a test left open, including one left by a failed assert.
        For Each f In Application.OpenForms.OfType(Of MainForm)().ToList()
            CloseMain(f)
        Next
    End Sub

    ''' <summary>
    ''' The shipped device list with the camera's line changed by edit.
    ''' </summary>
    Private Sub ChangeCamera(ByVal edit As Func(Of String, String))
        ' Splitting on both CRLF and LF handles either line ending. Only lines starting with
        ' "video|" go through edit. An edit may return several lines joined by vbLf, or an empty
        ' line to drop the camera.
        IO.File.WriteAllLines(DevicesFile, Devices.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None).
            Select(Function(line) If(line.StartsWith("video|"), edit(line), line)).ToArray())
    End Sub

    <Fact>
    Public Sub StartShowsTheSplashThenLiveVideoWithTheSavedSettings()
        SaveSettings("WindowRatio", 3, "OutputSignal", True)
        ' MainForm.main is called directly here instead of through StartMain, so the module state
        ' is reset by hand.
        ResetState()
        ' A mutex handle that an earlier start left open is closed.
        GC.Collect()
        ' Waiting for the finalizers makes the close happen before main checks the mutex.
        GC.WaitForPendingFinalizers()
        Dim pictures As New List(Of Bitmap)
        Dim camera, sxga, preview As Boolean
        ' -1 is no member of the enum, so the assert shows whether the tick ever read the mode.
        Dim sizeMode As LTMMLib.ltmmSizeMode = CType(-1, LTMMLib.ltmmSizeMode)
        ' The timer ticks inside main's own message loop. It acts only once the window exists and
        ' demoThread is set, that is, once startup has finished.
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
                ' Two stills taken 300 ms apart must differ, which shows the picture is live and
                ' not a frozen frame.
                video.StartCapture(6)
                pictures.Add(CType(video.GetStillPicture(1000), Bitmap))
                Pump(300)
                pictures.Add(CType(video.GetStillPicture(1000), Bitmap))
                video.StopCapture()
                ' Closing the window ends main's message loop, so main() below returns.
                shown.Close()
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
        ' Only every 7th pixel in each direction is compared: 183 × 147 samples on a 1280×1024
        ' picture. The loop is bounded by a's size only.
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
                ' Owning the named mutex on another thread makes main see an instance that is
                ' already running.
                Using running As New Threading.Mutex(True, "MyMutex")
                    started.Set()
                    finished.WaitOne()
                    running.ReleaseMutex()
                End Using
            End Sub)
        first.Start()
        started.WaitOne()
        ' Answer returns the warning's caption and clicks OK. main then returns without showing a
        ' window.
        Assert.Equal("UF-10 Error", Answer("OK", AddressOf MainForm.main))
        ' The mutex is released only after main has returned, so it is held for the whole second
        ' start.
        finished.Set()
        first.Join()
        Assert.Empty(Application.OpenForms.OfType(Of MainForm)())
    End Sub

    ''' <summary>
    ''' The settings RegistryLoad reads into the module and the window, under the value names
    ''' RegistryMake writes (OutputSignal, CropOption and CropMode hold Resolution, PictureRate and
    ''' CropFilterindex).
    ''' </summary>
    Private Function Loaded(ByVal f As MainForm) As Object
        ' A boxed ValueTuple compares element by element, so the expected tuples must list the
        ' same values in this order with the same element types.
        Return (TALDANEXModule.TimeLimit, TALDANEXModule.FrameRateNumber, TALDANEXModule.MPEGQuality, TALDANEXModule.SnapshotQual,
                TALDANEXModule.HideTime, TALDANEXModule.AutoCaptureTime, TALDANEXModule.AutoCaptureFrame, TALDANEXModule.PictureRate,
                TALDANEXModule.PortraitLeftVGA, TALDANEXModule.PortraitRightSXGA, TALDANEXModule.PortTextHeight,
                TALDANEXModule.Resolution, f.CropFilterindex, TALDANEXModule.HideOSD, TALDANEXModule.AudioDeviceIndex)
    End Function

    <Fact>
    Public Sub ClosingSavesTheSettingsAndTheNextStartLoadsThem()
        ' Values missing from the key load as their defaults.
        SaveSettings()
        ' Non-default values are set before the start so that the assert proves the load replaced
        ' them with defaults.
        TALDANEXModule.TimeLimit = "1"
        TALDANEXModule.HideTime = 0
        TALDANEXModule.PortraitRightSXGA = 0
        TALDANEXModule.AudioDeviceIndex = False
        Dim f = StartMain()
        ' The L suffixes are needed: a tuple element typed Integer does not equal a Long field,
        ' even when the numbers are the same.
        Assert.Equal(("144000", 30, 48, 15, 2500, 3600, 5, 1, 140L, 1024L, 4L, False, False, False, True), Loaded(f))

        TALDANEXModule.WindowRatio = 1
        TALDANEXModule.TimeLimit = "60"
        TALDANEXModule.FrameRateNumber = 10
        TALDANEXModule.MPEGQuality = 30
        TALDANEXModule.SnapshotQual = 5
        TALDANEXModule.HideTime = 1500
        TALDANEXModule.AutoCaptureTime = 60
        TALDANEXModule.AutoCaptureFrame = 2
        TALDANEXModule.PictureRate = 5
        TALDANEXModule.PortraitLeftVGA = 160
        TALDANEXModule.PortraitRightSXGA = 981
        TALDANEXModule.PortTextHeight = 3
        TALDANEXModule.Resolution = True
        f.CropFilterindex = True
        TALDANEXModule.HideOSD = True
        TALDANEXModule.AudioDeviceIndex = False
        ' The snapshot is taken before closing, because CloseMain triggers the save.
        Dim saved = Loaded(f)
        CloseMain(f)
        Assert.Equal("1", Setting("WindowRatio"))
        Assert.Equal(CaptureFolder, Setting("CapturePath"))

        ' Every value is changed again, so the next start must restore them all from the key.
        ' CropFilterindex lives on the new window.
        TALDANEXModule.WindowRatio = 2
        TALDANEXModule.TimeLimit = "1"
        TALDANEXModule.FrameRateNumber = 30
        TALDANEXModule.MPEGQuality = 48
        TALDANEXModule.SnapshotQual = 15
        TALDANEXModule.HideTime = 0
        TALDANEXModule.AutoCaptureTime = 0
        TALDANEXModule.AutoCaptureFrame = 0
        TALDANEXModule.PictureRate = 1
        TALDANEXModule.PortraitLeftVGA = 0
        TALDANEXModule.PortraitRightSXGA = 0
        TALDANEXModule.PortTextHeight = 0
        TALDANEXModule.Resolution = False
        TALDANEXModule.HideOSD = False
        TALDANEXModule.AudioDeviceIndex = True
        f = StartMain()
        Assert.Equal(saved, Loaded(f))
        Assert.Equal(CaptureFolder, f.lbOutput.Text)
    End Sub

    <Fact>
    Public Sub TheCameraIsChosenByItsNameBeforeItsVidAndPid()
        SaveSettings()
        ' The first case puts a device with a different name and vid/pid ahead of the camera. The
        ' second puts the camera first and, after it, a device with the expected name but a
        ' foreign vid/pid. Index 1 being selected in both shows the name is matched before the
        ' vid/pid.
        ChangeCamera(Function(line) line.Replace("USB Video Device", "Other Camera").Replace("vid_0839&pid_1095", "vid_1234&pid_5678") & vbLf & line)
        Dim f = StartMain()
        Assert.True(f.AxltmmCaptureCtrl1.VideoDevices.Item(1).Selected)
        CloseMain(f)

        ChangeCamera(Function(line) line & vbLf & line.Replace("USB Video Device", "Quavilor Digital Presenter").Replace("vid_0839&pid_1095", "vid_1234&pid_5678"))
        f = StartMain()
        Assert.True(f.AxltmmCaptureCtrl1.VideoDevices.Item(1).Selected)
    End Sub

    <Fact>
    Public Sub AnotherDeviceInTheCamerasPlaceWarnsSavesAndCloses()
        SaveSettings()
        Dim f = StartMain()
        TALDANEXModule.WindowRatio = 1
        ' The list changes while the window is running. The window has to notice the new vid/pid,
        ' warn and close on its own, within the 10 s that PumpUntil allows.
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
        ' An empty line removes the camera. Answer returning Nothing means no dialog was shown
        ' before the window closed.
        ChangeCamera(Function(line) "")
        Assert.Null(Answer("OK", Sub() PumpUntil(Function() f.IsDisposed, 10000)))
        Assert.True(f.IsDisposed)
        Assert.True(f.g_AppExit)
        Assert.Equal("3", Setting("WindowRatio"))
    End Sub

    <Fact>
    Public Sub AUsb11CameraWarnsResetsTheSettingsAndCloses()
        SaveSettings("WindowRatio", 4, "Snapshotqual", 5)
        ' Removing the 1280x1024 size is what this test treats as a USB 1.1 camera.
        ChangeCamera(Function(line) line.Replace(",1280x1024", ""))
        Dim f As MainForm = Nothing
        ' The warning appears during startup, so StartMain runs inside the action while Answer's
        ' timer waits to click OK. f is assigned through the closure.
        Assert.Equal("UF-10 Error", Answer("OK", Sub()
                                                     f = StartMain()
                                                     PumpUntil(Function() f.IsDisposed, 10000)
                                                 End Sub))
        Assert.True(f.IsDisposed)
        ' After the warning, the stored values are reset: WindowRatio 2, Snapshotqual 15, and the
        ' default capture path in place of the test folder.
        Assert.Equal("2", Setting("WindowRatio"))
        Assert.Equal("15", Setting("Snapshotqual"))
        Assert.Equal("C:\QuavilorTALDANEX\UF10 USB Viewer\AVI", Setting("CapturePath"))
    End Sub
End Class
