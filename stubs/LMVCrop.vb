' Stand-in for the video crop filter that the capture control lists among its video processors:
' its interface, and the processor that cuts the frames passing through it.
Imports LTMMLib

Namespace LMVCropLib

    Public Interface LMVCrop
        Property Enabled As Boolean
        Property Left As Integer
        Property Top As Integer
        Property Right As Integer
        Property Bottom As Integer
    End Interface

    ''' <summary>
    ''' The crop processor. While enabled it keeps the columns Left..Right and the rows Top..Bottom
    ''' of each frame, clamped to the frame; an empty rectangle leaves the frame whole.
    ''' </summary>
    Friend Class CropProcessor
        Implements LMVCrop, IltmmProcessor

        Public ReadOnly Name As String

        Public Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub

        Public Property Enabled As Boolean Implements LMVCrop.Enabled
        Public Property Left As Integer Implements LMVCrop.Left
        Public Property Top As Integer Implements LMVCrop.Top
        Public Property Right As Integer Implements LMVCrop.Right
        Public Property Bottom As Integer Implements LMVCrop.Bottom

        ''' <summary>
        ''' Returns the cut frame and disposes the one passed in, or returns that one unchanged.
        ''' </summary>
        Public Function Apply(ByVal Frame As Bitmap) As Bitmap
            Dim rc As Rectangle = Rectangle.FromLTRB(Me.Left, Me.Top, Me.Right, Me.Bottom)
            rc.Intersect(New Rectangle(0, 0, Frame.Width, Frame.Height))
            If Not Me.Enabled OrElse rc.Width <= 0 OrElse rc.Height <= 0 Then Return Frame
            Dim cut As Bitmap = Frame.Clone(rc, Frame.PixelFormat)
            Frame.Dispose()
            Return cut
        End Function
    End Class

End Namespace
