''' <summary>The message filter of an automation client: when Solid Edge rejects a call because it
''' is busy, the call is retried shortly instead of failing.</summary>
Public Class OleMessageFilter
    Implements IOleMessageFilter

    ''' <summary>
    ''' Installs a new filter for the calling thread only, because COM keeps one message filter per
    ''' thread; the filter it replaces comes back in oldFilter and is dropped, so Revoke does not
    ''' restore it.
    ''' </summary>
    Public Shared Sub Register()
        Dim newFilter As IOleMessageFilter = New OleMessageFilter()
        Dim oldFilter As IOleMessageFilter = Nothing
        CoRegisterMessageFilter(newFilter, oldFilter)
    End Sub

    Public Shared Sub Revoke()
        Dim oldFilter As IOleMessageFilter = Nothing
        ' Registering Nothing removes this thread's filter; the returned HRESULT is ignored here,
        ' as in Register.
        CoRegisterMessageFilter(Nothing, oldFilter)
    End Sub

    Private Function HandleInComingCall(dwCallType As Integer, hTaskCaller As IntPtr, dwTickCount As Integer, lpInterfaceInfo As IntPtr) As Integer Implements IOleMessageFilter.HandleInComingCall
        Return 0 ' SERVERCALL_ISHANDLED
    End Function

    ''' <summary>
    ''' COM calls this after the server rejects a call; a return of -1 makes the call fail in the
    ''' client instead of being retried.
    ''' </summary>
    Private Function RetryRejectedCall(hTaskCallee As IntPtr, dwTickCount As Integer, dwRejectType As Integer) As Integer Implements IOleMessageFilter.RetryRejectedCall
        ' SERVERCALL_RETRYLATER: retry after 99 ms; any other rejection cancels the call.
        If dwRejectType = 2 Then Return 99
        Return -1
    End Function

    Private Function MessagePending(hTaskCallee As IntPtr, dwTickCount As Integer, dwPendingType As Integer) As Integer Implements IOleMessageFilter.MessagePending
        Return 2 ' PENDINGMSG_WAITDEFPROCESS
    End Function

    <DllImport("Ole32.dll")>
    Private Shared Function CoRegisterMessageFilter(newFilter As IOleMessageFilter, ByRef oldFilter As IOleMessageFilter) As Integer
    End Function
End Class

''' <summary>
''' The IID is the standard one for IOleMessageFilter; because the interface derives from IUnknown,
''' COM calls the three methods by their order, so it must stay as declared.
''' </summary>
<ComImport(), Guid("00000016-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
Interface IOleMessageFilter
    ''' <summary>
    ''' PreserveSig hands COM the integer exactly as returned instead of treating it as an HRESULT.
    ''' </summary>
    <PreserveSig()> Function HandleInComingCall(dwCallType As Integer, hTaskCaller As IntPtr, dwTickCount As Integer, lpInterfaceInfo As IntPtr) As Integer
    <PreserveSig()> Function RetryRejectedCall(hTaskCallee As IntPtr, dwTickCount As Integer, dwRejectType As Integer) As Integer
    <PreserveSig()> Function MessagePending(hTaskCallee As IntPtr, dwTickCount As Integer, dwPendingType As Integer) As Integer
End Interface
