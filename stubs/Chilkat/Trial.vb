' Stand-in for the trial check of the Chilkat components (the component is not to be had):
' UnlockComponent accepts no code that a program passes, so Ftp2 and Zip stay locked and refuse
' to work. Only the tests (assembly "Tests") can reach Unlocked and unlock them.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

Friend Module Trial

    Friend Unlocked As Boolean

    Friend Function UnlockComponent(ByVal pstrComponent As String, ByVal pstrUnlockCode As String, ByRef pstrLastErrorText As String) As Boolean
        If Unlocked Then
            pstrLastErrorText = ""
        Else
            pstrLastErrorText = pstrComponent & ".UnlockComponent: the unlock code """ & pstrUnlockCode & """ is not valid; the component stays locked."
        End If
        Return Unlocked
    End Function

    Friend Function IsLocked(ByVal pstrComponent As String, ByRef pstrLastErrorText As String) As Boolean
        If Not Unlocked Then
            pstrLastErrorText = pstrComponent & ": the component is locked; UnlockComponent has not succeeded."
        End If
        Return Not Unlocked
    End Function

End Module
