' Bridges COM events from the remote desktop ActiveX control to .NET events on an
' AxMsRdpClient6NotSafeForScripting wrapper. The COM side calls a method of the
' MSTSCLib.IMsTscAxEvents interface on this object. Each method packs its arguments into a fresh
' event-argument object, which is plain System.EventArgs for most parameterless events. It then
' passes that object to the matching RaiseOn method of the parent, with the parent itself as
' sender. The only state is the parent reference set in the constructor, and results travel back
' the same way: functions return what the parent's raise method returns, and the single ByRef
' argument is copied back from the event object after handlers run.
Option Strict Off
Option Explicit On
Namespace AxMSTSCLib
''' <summary>
''' With ClassInterfaceType.None, COM sees no generated class interface for this type, so callers
''' reach it only through the IMsTscAxEvents interface it implements.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient6NotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' The wrapper control that owns the .NET events. Every handler below both raises through it
    ''' and passes it as sender, so it must refer to a live wrapper before any COM event arrives.
    ''' </summary>
    Private parent As AxMsRdpClient6NotSafeForScripting

    ''' <summary>
    ''' Only stores the reference. Nothing is validated or raised here, so a Nothing argument goes
    ''' unnoticed until the first event dereferences it.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient6NotSafeForScripting)
        MyBase.New()
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Pattern shared by the parameterless Subs: a new System.EventArgs per call, raised through
    ''' the parent with the parent as sender, so subscribers see the wrapper control rather than
    ''' this sink. Being Overridable, any single event can be intercepted in a subclass before it is
    ''' forwarded.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnConnecting(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnConnected(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnLoginComplete(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' Events with data wrap their COM arguments in a dedicated event class built from those values
    ''' (here just discReason), and subscribers read them from that object instead of from method
    ''' parameters.
    ''' </summary>
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim myEvent As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        Me.parent.RaiseOnOnDisconnected(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnEnterFullScreenMode(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnLeaveFullScreenMode(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' Both strings are forwarded in order, channel name first, with no conversion or checks at
    ''' this layer.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim myEvent As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        Me.parent.RaiseOnOnChannelReceivedData(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnRequestGoFullScreen(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnRequestLeaveFullScreen(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim myEvent As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        Me.parent.RaiseOnOnFatalError(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim myEvent As New IMsTscAxEvents_OnWarningEvent(warningCode)
        Me.parent.RaiseOnOnWarning(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim myEvent As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        Me.parent.RaiseOnOnRemoteDesktopSizeChange(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnIdleTimeoutNotification(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnRequestContainerMinimize(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' Function-style events feed a value back to the COM caller: whatever RaiseOnOnConfirmClose
    ''' returns is returned unchanged. Unlike the other parameterless events, this one builds
    ''' IMsTscAxEvents_OnConfirmCloseEvent rather than System.EventArgs.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim myEvent As New IMsTscAxEvents_OnConfirmCloseEvent
        Return Me.parent.RaiseOnOnConfirmClose(Me.parent, myEvent)
    End Function

    ''' <summary>
    ''' The public key string goes into the event object, and the Boolean from the parent's raise
    ''' method goes straight back to the COM control as this function's result.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim myEvent As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        Return Me.parent.RaiseOnOnReceivedTSPublicKey(Me.parent, myEvent)
    End Function

    ''' <summary>
    ''' The AutoReconnectContinueState produced by the parent's raise method is what the COM caller
    ''' receives. Compare OnAutoReconnecting2, a Sub taking the same reason and attempt values plus
    ''' two more, which returns nothing.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim myEvent As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        Return Me.parent.RaiseOnOnAutoReconnecting(Me.parent, myEvent)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnAuthenticationWarningDisplayed(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnAuthenticationWarningDismissed(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim myEvent As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        Me.parent.RaiseOnOnRemoteProgramResult(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim myEvent As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        Me.parent.RaiseOnOnRemoteProgramDisplayed(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' hwnd is the only ByRef parameter in this sink; its current value is copied into the event
    ''' object before raising.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim myEvent As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        Me.parent.RaiseOnOnRemoteWindowDisplayed(Me.parent, myEvent)
        ' Writes the handle back after handlers have run, so a change a subscriber makes to
        ' myEvent.hwnd reaches the COM caller. Moving this line above the raise call would drop
        ' such changes.
        hwnd = myEvent.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim myEvent As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        Me.parent.RaiseOnOnLogonError(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim myEvent As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        Me.parent.RaiseOnOnFocusReleased(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim myEvent As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        Me.parent.RaiseOnOnUserNameAcquired(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim myEvent As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        Me.parent.RaiseOnOnMouseInputModeChanged(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim myEvent As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        Me.parent.RaiseOnOnServiceMessageReceived(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnConnectionBarPullDown(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' qualityLevel arrives as UInteger while bandwidth and rtt are Integer; all three are passed
    ''' unchanged, in this order, into the event object.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim myEvent As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        Me.parent.RaiseOnOnNetworkStatusChanged(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnDevicesButtonPressed(Me.parent, myEvent)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim myEvent As New System.EventArgs
        Me.parent.RaiseOnOnAutoReconnected(Me.parent, myEvent)
    End Sub

    ''' <summary>
    ''' All four values are forwarded in their original order. As a Sub, it hands nothing back to
    ''' the COM side, unlike the older OnAutoReconnecting function.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim myEvent As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        Me.parent.RaiseOnOnAutoReconnecting2(Me.parent, myEvent)
    End Sub

End Class
End Namespace
