' Part of the stand-in capture control (AxltmmCaptureCtrl.vb): writes its recordings as MJPEG AVI
' files (RIFF 'AVI ' with hdrl/avih/strl/strh/strf, movi of '00dc' chunks and an idx1 index).
Imports System.IO
Imports System.Text

Namespace AxLTMMLib

    Friend Class AviWriter

        ' Offsets in the file of the fields that are known only when the file is closed.
        Private Const MoviListOffset As Integer = 212
        Private Const MoviDataOffset As Integer = 220

        Private ReadOnly mStream As FileStream
        Private ReadOnly mOut As BinaryWriter
        Private ReadOnly mIndex As New MemoryStream
        Private mFrames As Integer
        Private mMaxChunk As Integer
        Private ReadOnly mFps As Double

        ''' <summary>
        ''' Creates (or empties) the file and writes the headers for one video stream of Width x
        ''' Height frames at Fps frames a second.
        ''' </summary>
        Public Sub New(ByVal FileName As String, ByVal Width As Integer, ByVal Height As Integer, ByVal Fps As Double)
            mFps = Fps
            mStream = New FileStream(FileName, FileMode.Create, FileAccess.Write)
            mOut = New BinaryWriter(mStream)
            Dim w As BinaryWriter = mOut

            FourCC("RIFF") : w.Write(0) : FourCC("AVI ")
            FourCC("LIST") : w.Write(192) : FourCC("hdrl")
            FourCC("avih") : w.Write(56)
            w.Write(CInt(Math.Round(1000000.0 / Fps)))  ' microseconds a frame
            w.Write(0)                                  ' max bytes a second, patched
            w.Write(0)                                  ' padding granularity
            w.Write(&H10)                               ' AVIF_HASINDEX
            w.Write(0)                                  ' total frames, patched
            w.Write(0)                                  ' initial frames
            w.Write(1)                                  ' streams
            w.Write(0)                                  ' suggested buffer size, patched
            w.Write(Width) : w.Write(Height)
            w.Write(New Byte(15) {})                    ' reserved
            FourCC("LIST") : w.Write(116) : FourCC("strl")
            FourCC("strh") : w.Write(56)
            FourCC("vids") : FourCC("MJPG")
            w.Write(0)                                  ' flags
            w.Write(0)                                  ' priority and language
            w.Write(0)                                  ' initial frames
            w.Write(1000)                               ' scale
            w.Write(CInt(Math.Round(Fps * 1000)))       ' rate: rate / scale = frames a second
            w.Write(0)                                  ' start
            w.Write(0)                                  ' length in frames, patched
            w.Write(0)                                  ' suggested buffer size, patched
            w.Write(-1)                                 ' quality
            w.Write(0)                                  ' sample size
            w.Write(0S) : w.Write(0S) : w.Write(CShort(Width)) : w.Write(CShort(Height))
            FourCC("strf") : w.Write(40)
            w.Write(40) : w.Write(Width) : w.Write(Height)
            w.Write(1S) : w.Write(24S)                  ' planes, bits a pixel
            FourCC("MJPG")
            w.Write(Width * Height * 3)
            w.Write(New Byte(15) {})                    ' resolution and colour counts
            FourCC("LIST") : w.Write(0) : FourCC("movi")
        End Sub

        Public ReadOnly Property FrameCount As Integer
            Get
                Return mFrames
            End Get
        End Property

        ''' <summary>
        ''' Appends the JPEG picture Count times as the stream's next frames.
        ''' </summary>
        Public Sub WriteFrame(ByVal Jpeg As Byte(), ByVal Count As Integer)
            Dim idx As New BinaryWriter(mIndex)
            For i As Integer = 1 To Count
                idx.Write(Encoding.ASCII.GetBytes("00dc"))
                idx.Write(&H10)                         ' AVIIF_KEYFRAME
                idx.Write(CInt(mStream.Position - MoviDataOffset))
                idx.Write(Jpeg.Length)
                FourCC("00dc") : mOut.Write(Jpeg.Length) : mOut.Write(Jpeg)
                If Jpeg.Length Mod 2 = 1 Then mOut.Write(CByte(0))
                mFrames += 1
            Next
            mMaxChunk = Math.Max(mMaxChunk, Jpeg.Length)
        End Sub

        ''' <summary>
        ''' Writes the index, patches the sizes and frame counts and closes the file.
        ''' </summary>
        Public Sub Close()
            Try
                Dim moviEnd As Long = mStream.Position
                FourCC("idx1") : mOut.Write(CInt(mIndex.Length)) : mIndex.WriteTo(mStream)
                Dim fileEnd As Long = mStream.Position
                Patch(4, CInt(fileEnd - 8))
                Patch(MoviListOffset + 4, CInt(moviEnd - MoviListOffset - 8))
                Patch(36, CInt(Math.Min(Integer.MaxValue, mMaxChunk * mFps)))
                Patch(48, mFrames)
                Patch(60, mMaxChunk)
                Patch(140, mFrames)
                Patch(144, mMaxChunk)
                mOut.Flush()
            Finally
                mStream.Dispose()
            End Try
        End Sub

        Private Sub Patch(ByVal Offset As Long, ByVal Value As Integer)
            mStream.Position = Offset
            mOut.Write(Value)
        End Sub

        Private Sub FourCC(ByVal Code As String)
            mOut.Write(Encoding.ASCII.GetBytes(Code))
        End Sub

    End Class

End Namespace
