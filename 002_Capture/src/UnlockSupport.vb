''' <summary>
''' Unlocks and relocks kernel modules, tying each key to an application ID that falls back to a
''' default name when empty. Unlock applies the base keys, then the caller's extra keys, through
''' Unlock2; Lock releases every module locked under that ID.
''' </summary>
Public Class UnlockSupport

    Private Const SZ_DEFAULTAPPID As String = "LEADTOOLS Multimedia Application"


    Public Sub Unlock(ByVal pszAppID As String, ByVal ppszExtraKeys As String())


        If pszAppID.Length = 0 Then
            pszAppID = SZ_DEFAULTAPPID
        End If

        Dim pKernel As New LMDSKernelLib2.LMDSKernel2Class

        ' Any error from creating the kernel or unlocking the base keys jumps to done, so the
        ' extra keys are then skipped.
        On Error GoTo done

        ' Unlock the base keys
        Unlock2(pKernel, pszAppID, LtmmSerialNumber.GetBaseKeys())


        ' Unlock special keys
        Unlock2(pKernel, pszAppID, ppszExtraKeys)

done:



        Return
    End Sub
    Public Sub Unlock2(ByVal pKernel As LMDSKernelLib2.LMDSKernel2Class, ByVal pszAppID As String, ByVal ppszKeys As String())
        ' A key that fails to unlock does not stop the remaining keys, and empty keys are skipped.
        On Error Resume Next
        Dim i As Integer
        Dim pszKey As String
        For i = 0 To ppszKeys.Length - 1
            pszKey = ppszKeys(i)
            If pszKey.Length > 0 Then
                pKernel.UnlockModule(pszKey, LMDSKernelLib2.LMDSModuleLockType.LMDS_LOCK_APPID_AND_KEY, pszAppID)
            End If
        Next

    End Sub
    Public Sub Lock(ByVal pszAppID As String)
        If pszAppID.Length = 0 Then
            pszAppID = SZ_DEFAULTAPPID
        End If
        ' A failure while creating the kernel or locking is swallowed and the method simply
        ' returns.
        On Error GoTo done
        Dim pKernel As New LMDSKernelLib2.LMDSKernel2Class
        pKernel.LockModules(pszAppID, LMDSKernelLib2.LMDSModuleLockType.LMDS_LOCK_APPID_AND_KEY)
done:
        Return
    End Sub
End Class
