' SKELETON (to be filled): stand-in for the LTMM capture ActiveX control.
Imports LTMMLib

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

        Public Event Complete As EventHandler
        Public Event ErrorAbort(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_ErrorAbortEvent)
        Public Event Progress(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_ProgressEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As _IltmmCaptureCtrlEvents_MouseMoveEvent)

        Public Property VideoWindowSizeMode As ltmmSizeMode
        Public Property TargetFile As String = ""
        Public Property TargetFormat As Integer
        Public Property TimeLimit As Double
        Public Property UseTimeLimit As Boolean
        Public Property FrameRate As Double
        Public Property UseFrameRate As Boolean
        Public Property FrameDelay As Double
        Public Property MasterStream As Integer
        Public Property Preview As Boolean
        Public ReadOnly Property VideoCaptureStreamType As String
        Public ReadOnly Property VideoDevices As IltmmDevices
        Public ReadOnly Property AudioDevices As IltmmDevices
        Public ReadOnly Property VideoCompressors As IltmmCompressors
        Public ReadOnly Property AudioCompressors As IltmmCompressors
        Public ReadOnly Property VideoProcessors As IltmmProcessors
        Public ReadOnly Property SelectedVideoProcessors As IltmmProcessors
        Public ReadOnly Property SelectedAudioProcessors As IltmmProcessors
        Public ReadOnly Property VideoCaptureSizes As IltmmCaptureSizes

        Public Sub EnterEdit()
        End Sub
        Public Sub LeaveEdit()
        End Sub
        Public Sub AllocTarget(ByVal Size As Integer)
        End Sub
        Public Sub ReadyCapture(ByVal Mode As Integer)
        End Sub
        Public Sub StartCapture(ByVal Mode As Integer)
        End Sub
        Public Sub StopCapture()
        End Sub
        Public Sub SaveStillBitmap(ByVal FileName As String, ByVal Format As Integer, ByVal Quality As Integer, ByVal Flags As Integer, ByVal TimeOut As Integer)
        End Sub
        Public Function GetStillPicture(ByVal TimeOut As Integer) As Image
            Return Nothing
        End Function
        Public Function GetSubObject(ByVal ObjType As Integer) As Object
            Return Nothing
        End Function
    End Class

End Namespace
