' Stand-in for the multimedia library's licence kernel (a licence server's part): it keeps the
' library locked. UnlockModule always refuses, so the program goes on as it does when unlocking
' fails.
Imports System.Runtime.InteropServices

Namespace LMDSKernelLib2

    Public Enum LMDSModuleLockType
        LMDS_LOCK_APPID_AND_KEY
    End Enum

    Public Interface LMDSKernel2
        Sub UnlockModule(ByVal Key As String, ByVal LockType As LMDSModuleLockType, ByVal AppId As String)
        Sub LockModules(ByVal AppId As String, ByVal LockType As LMDSModuleLockType)
    End Interface

    Public Class LMDSKernel2Class
        Implements LMDSKernel2

        Public Sub UnlockModule(ByVal Key As String, ByVal LockType As LMDSModuleLockType, ByVal AppId As String) Implements LMDSKernel2.UnlockModule
            Throw New COMException("The key is not accepted.", &H80004005)
        End Sub

        ' Nothing is unlocked, so there is nothing to lock again.
        Public Sub LockModules(ByVal AppId As String, ByVal LockType As LMDSModuleLockType) Implements LMDSKernel2.LockModules
        End Sub
    End Class

End Namespace
