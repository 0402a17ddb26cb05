' Receives callbacks from the remote desktop ActiveX control through the MSTSCLib.IMsTscAxEvents
' interface and forwards them to the AxMsRdpClient7 that created it. Each callback takes the same
' path: it packs its COM arguments into an EventArgs or a matching IMsTscAxEvents_*Event object,
' then calls the parent's RaiseOnOn method of the same name, passing the parent as sender. The
' only state is the parent reference set in the constructor, so it must be in place before any
' callback arrives. Callbacks that return a value hand the parent's raise result straight back to
' the COM caller, and the one ByRef argument is copied back after handlers have run.
Namespace AxMSTSCLib
''' <summary>
''' Because no class interface is generated, COM clients reach this object only through the
''' IMsTscAxEvents interface it implements, which is the sink contract the control calls into.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient7EventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' This is both the target of every dispatch and the sender passed with it. It is never
    ''' reassigned after construction, so one multicaster stays bound to one control.
    ''' </summary>
    Private parentControl As AxMsRdpClient7
    ''' <summary>
    ''' The parent is not checked. Passing Nothing lets construction succeed, but the first callback
    ''' then throws a NullReferenceException when it dereferences parentControl.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient7)
        parentControl = parent
    End Sub

    ''' <summary>
    ''' Callbacks without arguments still allocate a fresh EventArgs on every call. Every method is
    ''' Overridable, so a subclass can intercept one event and leave the rest as they are.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnConnecting(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnConnected(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnLoginComplete(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' The integer reason goes into the args object unchanged, with no mapping or validation here,
    ''' so handlers see exactly the value the control supplied.
    ''' </summary>
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent = New AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason)
        Me.parentControl.RaiseOnOnDisconnected(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnEnterFullScreenMode(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnLeaveFullScreenMode(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' The channel name and the payload are both forwarded as strings. The args constructor takes
    ''' chanName first, so swapping the two would deliver data under the wrong channel name.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent = New AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        Me.parentControl.RaiseOnOnChannelReceivedData(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnRequestGoFullScreen(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnRequestLeaveFullScreen(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        Me.parentControl.RaiseOnOnFatalError(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnWarningEvent = New AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode)
        Me.parentControl.RaiseOnOnWarning(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' For example, a call with width 1024 and height 768 builds args holding 1024 and 768 and
    ''' raises them with parentControl as sender. The new size is not compared with any earlier
    ''' value here.
    ''' </summary>
    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        Me.parentControl.RaiseOnOnRemoteDesktopSizeChange(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnIdleTimeoutNotification(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnRequestContainerMinimize(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' The args object is built with no constructor arguments, and the Boolean returned here comes
    ''' straight from the parent's raise method. The answer the control receives is therefore
    ''' decided by what that method produces from the handlers, not by this class.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent = New AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent
        Return Me.parentControl.RaiseOnOnConfirmClose(Me.parentControl, e)
    End Function

    ''' <summary>
    ''' The key string is forwarded as is, and the parent's Boolean result goes back to the control
    ''' unchanged, so the outcome is settled by the parent and its handlers.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        Return Me.parentControl.RaiseOnOnReceivedTSPublicKey(Me.parentControl, e)
    End Function

    ''' <summary>
    ''' Unlike OnAutoReconnecting2 further down, this variant is a Function. It returns the
    ''' MSTSCLib.AutoReconnectContinueState from the parent's raise call directly to the control.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        Return Me.parentControl.RaiseOnOnAutoReconnecting(Me.parentControl, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnAuthenticationWarningDisplayed(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnAuthenticationWarningDismissed(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        Me.parentControl.RaiseOnOnRemoteProgramResult(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInt32) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        Me.parentControl.RaiseOnOnRemoteProgramDisplayed(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' hwnd arrives ByRef and is copied into the args object before handlers run. Afterwards, the
    ''' args object's hwnd is written back into the parameter, so a handle changed by a handler
    ''' reaches the COM caller.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        Me.parentControl.RaiseOnOnRemoteWindowDisplayed(Me.parentControl, e)
        ' This assignment must follow the raise call. Moving it earlier would hand back the
        ' original handle and discard any change made by handlers.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError)
        Me.parentControl.RaiseOnOnLogonError(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent = New AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        Me.parentControl.RaiseOnOnFocusReleased(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent = New AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        Me.parentControl.RaiseOnOnUserNameAcquired(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        Me.parentControl.RaiseOnOnMouseInputModeChanged(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent = New AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        Me.parentControl.RaiseOnOnServiceMessageReceived(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnConnectionBarPullDown(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' qualityLevel arrives as UInt32 while bandwidth and rtt are Integer. All three are forwarded
    ''' in this order without conversion or range checks.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInt32, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        Me.parentControl.RaiseOnOnNetworkStatusChanged(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnDevicesButtonPressed(Me.parentControl, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As EventArgs = New EventArgs
        Me.parentControl.RaiseOnOnAutoReconnected(Me.parentControl, e)
    End Sub

    ''' <summary>
    ''' The attempt counts are forwarded together with the network flag, but this method is a Sub.
    ''' Unlike OnRemoteWindowDisplayed, it reads nothing back from the args object after the raise,
    ''' so no handler value returns to the control through here.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim e As AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        Me.parentControl.RaiseOnOnAutoReconnecting2(Me.parentControl, e)
    End Sub
End Class
End Namespace
