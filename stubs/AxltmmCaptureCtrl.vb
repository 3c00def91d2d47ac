' Stand-in for the multimedia library's capture ActiveX control and for the camera and capture graph
' behind it. The attached devices come from devices.txt beside the program; the camera makes a test
' pattern (time and frame counter) at the selected capture size, the selected processors cut it, and
' the control paints it, saves it as a still (BMP/JPEG) or records it as an MJPEG AVI (AviWriter.vb).
Imports System.Drawing.Imaging
Imports System.IO
Imports LTMMLib
Imports LMVCropLib

Namespace AxLTMMLib

    Public Class _IltmmCaptureCtrlEvents_ErrorAbortEvent
    End Class

    Public Class _IltmmCaptureCtrlEvents_ProgressEvent
    End Class

    Public Class _IltmmCaptureCtrlEvents_MouseMoveEvent
        Public x As Integer
        Public y As Integer
    End Class

    Public Class AxltmmCaptureCtrl
        Inherits Control

        ' The MJPEG video subtype: the FOURCC 'MJPG' in the standard media subtype GUID.
        Private Const MjpegSubtype As String = "{47504A4D-0000-0010-8000-00AA00389B71}"
        Private Const CropMoniker As String = "@device:sw:{E526D606-22E7-494C-B81E-AC0A94BFE603}\{E2B7DB25-38C5-11D5-91F6-00104BDB8FF9}"
        Private Const SelVideoProcessorObject As Integer = 512
        Private Const StillMode As Integer = 6
        Private Const AviQuality As Integer = 85
        Private Shared ReadOnly BarColors() As Color = {Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue, Color.Black}

        Public Event Complete As EventHandler
        Public Event ErrorAbort(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_ErrorAbortEvent)
        Public Event Progress(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_ProgressEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_MouseMoveEvent)

        Private ReadOnly mVideoDevices As EntryList
        Private ReadOnly mAudioDevices As EntryList
        Private ReadOnly mAudioCompressors As New EntryList(Nothing)
        Private ReadOnly mNoSizes As New EntryList(Nothing)
        Private ReadOnly mSelectedVideoProcessors As New ProcessorList

        Private mSizeMode As ltmmSizeMode
        Private mFrameRate As Double = 30
        Private mPreview As Boolean
        Private mStill As Boolean
        Private mTimer As Timer
        Private mShown As Bitmap
        Private mFrameNo As Integer
        Private mFont As Font

        ' The running recording (mAvi is Nothing when none runs): seconds between its frames, its
        ' time limit in seconds (0 for none) and the clock started with it.
        Private mAvi As AviWriter
        Private mStep As Double
        Private mLimit As Double
        Private mClock As Stopwatch

        ''' <summary>
        ''' Cheap: reads the device list and starts no timer (every MainForm makes two of these).
        ''' </summary>
        Public Sub New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Me.BackColor = Color.Black
            mVideoDevices = New EntryList(AddressOf LoadDevices)
            mAudioDevices = New EntryList(AddressOf LoadDevices)
            Me.VideoProcessors.Add(New CropProcessor(CropMoniker), 0)
            LoadDevices()
        End Sub

#Region "Properties"

        Public Property VideoWindowSizeMode As ltmmSizeMode
            Get
                Return mSizeMode
            End Get
            Set(ByVal value As ltmmSizeMode)
                mSizeMode = value
                Me.Invalidate()
            End Set
        End Property

        Public Property FrameRate As Double
            Get
                Return mFrameRate
            End Get
            Set(ByVal value As Double)
                mFrameRate = value
                UpdateTimer()
            End Set
        End Property

        Public Property Preview As Boolean
            Get
                Return mPreview
            End Get
            Set(ByVal value As Boolean)
                mPreview = value
                UpdateTimer()
                Me.Invalidate()
            End Set
        End Property

        Public Property TargetFile As String = ""
        Public Property TargetFormat As Integer
        Public Property TimeLimit As Double
        Public Property UseTimeLimit As Boolean
        Public Property UseFrameRate As Boolean
        Public Property FrameDelay As Double
        Public Property MasterStream As Integer

        Public ReadOnly Property VideoCaptureStreamType As String
            Get
                If mVideoDevices.SelectedItem Is Nothing Then Return ""
                Return MjpegSubtype
            End Get
        End Property

        Public ReadOnly Property VideoDevices As IltmmDevices
            Get
                Return mVideoDevices
            End Get
        End Property

        Public ReadOnly Property AudioDevices As IltmmDevices
            Get
                Return mAudioDevices
            End Get
        End Property

        Public ReadOnly Property VideoCompressors As IltmmCompressors = New EntryList(Nothing)

        Public ReadOnly Property AudioCompressors As IltmmCompressors
            Get
                Return mAudioCompressors
            End Get
        End Property

        Public ReadOnly Property VideoProcessors As IltmmProcessors = New ProcessorList

        Public ReadOnly Property SelectedVideoProcessors As IltmmProcessors
            Get
                Return mSelectedVideoProcessors
            End Get
        End Property

        Public ReadOnly Property SelectedAudioProcessors As IltmmProcessors = New ProcessorList

        ''' <summary>
        ''' The sizes of the selected video device (none while no device is selected).
        ''' </summary>
        Public ReadOnly Property VideoCaptureSizes As IltmmCaptureSizes
            Get
                Dim dev As Entry = mVideoDevices.SelectedItem
                If dev Is Nothing Then Return mNoSizes
                Return dev.Sizes
            End Get
        End Property

#End Region

#Region "Capture"

        ' The stand-in applies every change at once, so edit mode has nothing to hold back.
        Public Sub EnterEdit()
        End Sub
        Public Sub LeaveEdit()
        End Sub

        ''' <summary>
        ''' Creates the target file; throws where it cannot be written.
        ''' </summary>
        Public Sub AllocTarget(ByVal Size As Integer)
            Using fs As New FileStream(DiskName(Me.TargetFile), FileMode.Create, FileAccess.Write)
            End Using
        End Sub

        ''' <summary>
        ''' Modes 1 and 2 record at FrameRate, 5 records one frame every FrameDelay seconds and 6 is
        ''' the still mode; a recording must not be running.
        ''' </summary>
        Public Sub ReadyCapture(ByVal Mode As Integer)
            If mAvi IsNot Nothing Then Throw New InvalidOperationException("A capture is running.")
            If Mode <> 1 AndAlso Mode <> 2 AndAlso Mode <> 5 AndAlso Mode <> StillMode Then
                Throw New ArgumentException("Capture mode " & Mode & " is not supported.", "Mode")
            End If
        End Sub

        Public Sub StartCapture(ByVal Mode As Integer)
            ReadyCapture(Mode)
            If Mode = StillMode Then
                mStill = True
                Exit Sub
            End If

            Dim frame As Bitmap = NextFrame()
            If frame Is Nothing Then Throw New InvalidOperationException("No video device is selected.")
            Try
                Dim rate As Double = Me.Rate
                mAvi = New AviWriter(DiskName(Me.TargetFile), frame.Width, frame.Height, rate)
                mStep = If(Mode = 5 AndAlso Me.FrameDelay > 0, Me.FrameDelay, 1 / rate)
                mLimit = If(Me.UseTimeLimit AndAlso Me.TimeLimit > 0, Me.TimeLimit, 0)
                mClock = Stopwatch.StartNew()
                UpdateTimer()
                WriteDueFrames(frame)
            Finally
                frame.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Ends a recording (writing the frames due until now) or leaves the still mode; does
        ''' nothing when neither runs.
        ''' </summary>
        Public Sub StopCapture()
            mStill = False
            If mAvi Is Nothing Then Exit Sub
            Dim frame As Bitmap = NextFrame()
            If frame IsNot Nothing Then
                WriteDueFrames(frame)
                frame.Dispose()
            End If
            If mAvi IsNot Nothing Then
                Try
                    FinishCapture()
                Catch ex As Exception
                    RaiseEvent ErrorAbort(Me, New _IltmmCaptureCtrlEvents_ErrorAbortEvent())
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Still mode only: format 0 writes a BMP, 2 a JPEG. Quality is a compression factor, the lower
        ''' the better and bigger the picture (5 better than 15 better than 90): the encoder's quality
        ''' is 100 minus the factor, kept within 0-100.
        ''' </summary>
        Public Sub SaveStillBitmap(ByVal FileName As String, ByVal Format As Integer, ByVal Quality As Integer, ByVal Flags As Integer, ByVal TimeOut As Integer)
            If Format <> 0 AndAlso Format <> 2 Then Throw New ArgumentException("Still format " & Format & " is not supported.", "Format")
            Using frame As Bitmap = StillFrame(), fs As New FileStream(DiskName(FileName), FileMode.Create, FileAccess.Write)
                If Format = 0 Then
                    frame.Save(fs, ImageFormat.Bmp)
                Else
                    SaveJpeg(frame, fs, 100 - Quality)
                End If
            End Using
        End Sub

        Public Function GetStillPicture(ByVal TimeOut As Integer) As Image
            Return StillFrame()
        End Function

        ''' <summary>
        ''' 512 + n is the n-th selected video processor (the crop's LMVCrop interface).
        ''' </summary>
        Public Function GetSubObject(ByVal ObjType As Integer) As Object
            Dim n As Integer = ObjType - SelVideoProcessorObject
            If n < 0 OrElse n >= mSelectedVideoProcessors.Items.Count Then
                Throw New ArgumentException("There is no sub-object " & ObjType & ".", "ObjType")
            End If
            Return mSelectedVideoProcessors.Items(n)
        End Function

        ''' <summary>
        ''' Writes the frames due by the wall clock since the start (one each mStep seconds) with
        ''' Frame as their picture. At the time limit it closes the file and raises Complete; a
        ''' failed write closes what it can and raises ErrorAbort.
        ''' </summary>
        Private Sub WriteDueFrames(ByVal Frame As Bitmap)
            Dim elapsed As Double = mClock.Elapsed.TotalSeconds
            Dim ended As Boolean = mLimit > 0 AndAlso elapsed >= mLimit
            Dim due As Integer
            If ended Then
                due = CInt(Math.Ceiling(mLimit / mStep - 0.000001))
            Else
                due = CInt(Math.Floor(elapsed / mStep)) + 1
            End If

            Try
                If due > mAvi.FrameCount Then
                    Using ms As New MemoryStream()
                        SaveJpeg(Frame, ms, AviQuality)
                        mAvi.WriteFrame(ms.ToArray(), due - mAvi.FrameCount)
                    End Using
                    RaiseEvent Progress(Me, New _IltmmCaptureCtrlEvents_ProgressEvent())
                End If
                If ended Then FinishCapture()
            Catch ex As Exception
                Try
                    FinishCapture()
                Catch ex2 As Exception
                End Try
                RaiseEvent ErrorAbort(Me, New _IltmmCaptureCtrlEvents_ErrorAbortEvent())
                Exit Sub
            End Try
            If ended Then RaiseEvent Complete(Me, EventArgs.Empty)
        End Sub

        Private Sub FinishCapture()
            Dim avi As AviWriter = mAvi
            If avi Is Nothing Then Exit Sub
            mAvi = Nothing
            UpdateTimer()
            avi.Close()
        End Sub

#End Region

#Region "Frames"

        Private ReadOnly Property Rate As Double
            Get
                If mFrameRate > 0 Then Return mFrameRate
                Return 30
            End Get
        End Property

        ''' <summary>
        ''' The frame timer runs while the preview is on or a recording runs.
        ''' </summary>
        Private Sub UpdateTimer()
            Dim needed As Boolean = (mPreview OrElse mAvi IsNot Nothing) AndAlso Not Me.IsDisposed AndAlso Not Me.Disposing
            If needed AndAlso mTimer Is Nothing Then
                mTimer = New Timer()
                AddHandler mTimer.Tick, AddressOf FrameTimer_Tick
            End If
            If mTimer IsNot Nothing Then
                mTimer.Interval = Math.Max(1, CInt(1000 / Me.Rate))
                mTimer.Enabled = needed
            End If
        End Sub

        Private Sub FrameTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim frame As Bitmap = NextFrame()
            If mAvi IsNot Nothing AndAlso frame IsNot Nothing Then WriteDueFrames(frame)
            If mShown IsNot Nothing Then mShown.Dispose()
            mShown = frame
            Me.Invalidate()
        End Sub

        Private Function StillFrame() As Bitmap
            If Not mStill Then Throw New InvalidOperationException("The control is not in still mode (StartCapture(6)).")
            Dim frame As Bitmap = NextFrame()
            If frame Is Nothing Then Throw New InvalidOperationException("No video device is selected, so there is no frame.")
            Return frame
        End Function

        ''' <summary>
        ''' The camera's next frame at the selected capture size, passed through the enabled
        ''' selected processors; Nothing while no device is selected.
        ''' </summary>
        Private Function NextFrame() As Bitmap
            Dim dev As Entry = mVideoDevices.SelectedItem
            If dev Is Nothing OrElse dev.Sizes.SelectedItem Is Nothing Then Return Nothing
            Dim w As Integer = dev.Sizes.SelectedItem.Size.Width
            Dim h As Integer = dev.Sizes.SelectedItem.Size.Height
            mFrameNo += 1

            Dim frame As New Bitmap(w, h, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(frame)
                Dim barWidth As Single = CSng(w / BarColors.Length)
                For i As Integer = 0 To BarColors.Length - 1
                    Using b As New SolidBrush(BarColors(i))
                        g.FillRectangle(b, i * barWidth, 0, barWidth + 1, h * 2 \ 3)
                    End Using
                Next
                g.FillRectangle(Brushes.DimGray, 0, h * 2 \ 3, w, h - h * 2 \ 3)
                ' A block that moves one step a frame, so motion shows in the preview and the file.
                g.FillRectangle(Brushes.White, (mFrameNo * 8) Mod w, h * 3 \ 4, h \ 10, h \ 10)

                If mFont Is Nothing OrElse mFont.Size <> h / 20.0F Then
                    If mFont IsNot Nothing Then mFont.Dispose()
                    mFont = New Font(FontFamily.GenericSansSerif, h / 20.0F, FontStyle.Bold, GraphicsUnit.Pixel)
                End If
                Dim text As String = dev.FriendlyName & "  " & w & "x" & h & vbCrLf & _
                    Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & "  #" & mFrameNo
                Dim box As SizeF = g.MeasureString(text, mFont)
                g.FillRectangle(Brushes.Black, 8, 8, box.Width + 4, box.Height + 4)
                g.DrawString(text, mFont, Brushes.White, 10, 10)
            End Using

            For Each p As CropProcessor In mSelectedVideoProcessors.Items
                frame = p.Apply(frame)
            Next
            Return frame
        End Function

        ''' <summary>
        ''' Paints the last frame while Preview is on, placed by VideoWindowSizeMode: 0 fit
        ''' (centred), 1 stretch, 2 normal size and 4 half size (centred), on black.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(Color.Black)
            Dim cw As Integer = Me.ClientSize.Width
            Dim ch As Integer = Me.ClientSize.Height
            If Not mPreview OrElse mShown Is Nothing OrElse cw <= 0 OrElse ch <= 0 Then Exit Sub
            Dim w As Integer = mShown.Width
            Dim h As Integer = mShown.Height
            Select Case CInt(mSizeMode)
                Case 1
                    w = cw
                    h = ch
                Case 2
                    ' normal size: the frame's own pixels
                Case 4
                    w \= 2
                    h \= 2
                Case Else
                    Dim scale As Double = Math.Min(cw / w, ch / h)
                    w = CInt(w * scale)
                    h = CInt(h * scale)
            End Select
            ' libgdiplus on X11 draws nothing for a 1280x1024 frame drawn 1:1, so it goes in bands of 256 rows.
            Dim x As Integer = (cw - w) \ 2
            Dim y As Integer = (ch - h) \ 2
            For top As Integer = 0 To mShown.Height - 1 Step 256
                Dim rows As Integer = Math.Min(256, mShown.Height - top)
                e.Graphics.DrawImage(mShown, Rectangle.FromLTRB(x, y + top * h \ mShown.Height, x + w, y + (top + rows) * h \ mShown.Height), New Rectangle(0, top, mShown.Width, rows), GraphicsUnit.Pixel)
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New _IltmmCaptureCtrlEvents_MouseMoveEvent With {.x = e.X, .y = e.Y})
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If mTimer IsNot Nothing Then mTimer.Dispose()
                mTimer = Nothing
                Try
                    FinishCapture()
                Catch ex As Exception
                End Try
                If mShown IsNot Nothing Then mShown.Dispose()
                mShown = Nothing
                If mFont IsNot Nothing Then mFont.Dispose()
                mFont = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

#Region "Files"

        ''' <summary>
        ''' Reads a file name as Windows does where Unix differs: a doubled backslash counts as one.
        ''' </summary>
        Private Shared Function DiskName(ByVal FileName As String) As String
            Do While FileName.Contains("\\")
                FileName = FileName.Replace("\\", "\")
            Loop
            Return FileName
        End Function

        Private Shared Sub SaveJpeg(ByVal Picture As Image, ByVal Stream As Stream, ByVal Quality As Integer)
            Dim codec As ImageCodecInfo = Array.Find(ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            Using params As New EncoderParameters(1)
                params.Param(0) = New EncoderParameter(Encoder.Quality, CLng(Math.Max(0, Math.Min(100, Quality))))
                Picture.Save(Stream, codec, params)
            End Using
        End Sub

        ''' <summary>
        ''' Reads devices.txt beside the program (its comment lines give the format) into the
        ''' device and compressor lists, keeping each list's selection by moniker name. A missing
        ''' or unreadable file means no devices.
        ''' </summary>
        Private Sub LoadDevices()
            Dim video As New List(Of Entry)
            Dim audio As New List(Of Entry)
            Dim compressors As New List(Of Entry)
            Dim lines() As String = {}
            Try
                lines = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices.txt"))
            Catch ex As Exception
            End Try

            For Each line As String In lines
                Dim f() As String = line.Split("|"c)
                If line.TrimStart().StartsWith("#") OrElse f.Length < 3 Then Continue For
                Dim dev As New Entry(f(2).Trim(), f(1).Trim(), Size.Empty)
                Select Case f(0).Trim().ToLowerInvariant()
                    Case "video"
                        Dim sizes As New List(Of Entry)
                        For Each s As String In If(f.Length > 3, f(3), "").Split(","c)
                            Dim wh() As String = s.Trim().ToLowerInvariant().Split("x"c)
                            Dim w, h As Integer
                            If wh.Length = 2 AndAlso Integer.TryParse(wh(0), w) AndAlso Integer.TryParse(wh(1), h) AndAlso w > 0 AndAlso h > 0 Then
                                sizes.Add(New Entry(w & "x" & h, w & "x" & h, New Size(w, h)))
                            End If
                        Next
                        dev.Sizes.Replace(sizes)
                        video.Add(dev)
                    Case "audio"
                        audio.Add(dev)
                    Case "audiocompressor"
                        compressors.Add(dev)
                End Select
            Next
            mVideoDevices.Replace(video)
            mAudioDevices.Replace(audio)
            mAudioCompressors.Replace(compressors)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A device, compressor or capture size. A video device holds its capture sizes.
    ''' </summary>
    Friend Class Entry
        Implements IltmmDevice, IltmmCompressor, IltmmCaptureSize

        Public Owner As EntryList
        Public ReadOnly Size As Size
        Public ReadOnly Sizes As New EntryList(Nothing)

        Public Sub New(ByVal Name As String, ByVal FriendlyName As String, ByVal Size As Size)
            Me.Name = Name
            Me.FriendlyName = FriendlyName
            Me.Size = Size
        End Sub

        Public ReadOnly Property Name As String Implements IltmmDevice.Name, IltmmCompressor.Name
        Public ReadOnly Property FriendlyName As String Implements IltmmDevice.FriendlyName, IltmmCompressor.FriendlyName

        ''' <summary>
        ''' Selecting an entry deselects the others of its list.
        ''' </summary>
        Public Property Selected As Boolean Implements IltmmDevice.Selected, IltmmCompressor.Selected, IltmmCaptureSize.Selected
            Get
                Return Owner.SelectedItem Is Me
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Owner.Selection = Owner.Items.IndexOf(Me)
                ElseIf Me.Selected Then
                    Owner.Selection = -1
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The devices, compressors or capture sizes of one kind; Selection -1 selects none. Item out
    ''' of range throws. Refresh (device lists only) reads devices.txt again.
    ''' </summary>
    Friend Class EntryList
        Implements IltmmDevices, IltmmCompressors, IltmmCaptureSizes

        Public ReadOnly Items As New List(Of Entry)
        Private ReadOnly mRefresh As Action
        Private mSelection As Integer = -1

        Public Sub New(ByVal Refresh As Action)
            mRefresh = Refresh
        End Sub

        Public ReadOnly Property Count As Integer Implements IltmmDevices.Count, IltmmCompressors.Count, IltmmCaptureSizes.Count
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>
        ''' Selecting a video device also selects its first capture size if none is selected.
        ''' </summary>
        Public Property Selection As Integer Implements IltmmDevices.Selection, IltmmCompressors.Selection
            Get
                Return mSelection
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= Items.Count Then Throw New ArgumentOutOfRangeException("Selection")
                mSelection = value
                If value >= 0 AndAlso Items(value).Sizes.Count > 0 AndAlso Items(value).Sizes.Selection < 0 Then
                    Items(value).Sizes.Selection = 0
                End If
            End Set
        End Property

        Public ReadOnly Property SelectedItem As Entry
            Get
                If mSelection < 0 Then Return Nothing
                Return Items(mSelection)
            End Get
        End Property

        Private Function DeviceItem(ByVal index As Integer) As IltmmDevice Implements IltmmDevices.Item
            Return Items(index)
        End Function

        Private Function CompressorItem(ByVal index As Integer) As IltmmCompressor Implements IltmmCompressors.Item
            Return Items(index)
        End Function

        Private Function SizeItem(ByVal index As Integer) As IltmmCaptureSize Implements IltmmCaptureSizes.Item
            Return Items(index)
        End Function

        Public Sub Refresh() Implements IltmmDevices.Refresh
            If mRefresh IsNot Nothing Then mRefresh()
        End Sub

        ''' <summary>
        ''' Puts NewItems in place of the list and selects again the entry (and capture size) that
        ''' was selected, found by name.
        ''' </summary>
        Public Sub Replace(ByVal NewItems As List(Of Entry))
            Dim old As Entry = Me.SelectedItem
            Items.Clear()
            mSelection = -1
            For Each e As Entry In NewItems
                e.Owner = Me
                Items.Add(e)
            Next
            If old Is Nothing Then Exit Sub
            Dim i As Integer = Items.FindIndex(Function(e) e.Name = old.Name)
            If i < 0 Then Exit Sub
            If old.Sizes.Selection < Items(i).Sizes.Count Then Items(i).Sizes.Selection = old.Sizes.Selection
            Me.Selection = i
        End Sub
    End Class

    ''' <summary>
    ''' The registered video processors or a selected chain (the stand-in has the crop processor
    ''' only). Find returns the index of a moniker name or -1; Add inserts at index (at the end
    ''' when index is -1 or past it).
    ''' </summary>
    Friend Class ProcessorList
        Implements IltmmProcessors

        Public ReadOnly Items As New List(Of CropProcessor)

        Public Function Find(ByVal Name As String) As Integer Implements IltmmProcessors.Find
            Return Items.FindIndex(Function(p) String.Equals(p.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Item(ByVal index As Integer) As IltmmProcessor Implements IltmmProcessors.Item
            Return Items(index)
        End Function

        Public Sub Add(ByVal Processor As IltmmProcessor, ByVal index As Integer) Implements IltmmProcessors.Add
            If index < 0 OrElse index > Items.Count Then index = Items.Count
            Items.Insert(index, DirectCast(Processor, CropProcessor))
        End Sub

        Public Sub RemoveAll() Implements IltmmProcessors.RemoveAll
            Items.Clear()
        End Sub
    End Class

End Namespace
