' Adapts the IMsTscAxEvents callback interface to the .NET event pattern on an AxMsRdpClient2a
' control. Each callback packs its arguments into an event-args object, then calls the matching
' handler method on the parent control, passing the parent as the sender. The class keeps no state
' besides the parent reference, and its callbacks can be invoked in any order. Functions return
' the parent handler's result unchanged to their caller. OnRemoteWindowDisplayed also copies a
' window handle from the event object back into its ByRef argument.
Imports MSTSCLib

Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None stops COM interop from generating a class interface, so COM sees this
''' object only through the interfaces it implements, here IMsTscAxEvents.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class AxMsRdpClient2aEventMulticaster
    Implements IMsTscAxEvents

    ''' <summary>
    ''' The one target of every forwarded callback, and also the sender handed to it. It is set only
    ''' in the constructor and never reassigned.
    ''' </summary>
    Dim parent As AxMsRdpClient2a
    ''' <summary>
    ''' The parent must not be Nothing: every callback dereferences it, so a Nothing parent gives a
    ''' NullReferenceException on the first event rather than here.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient2a)
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Callbacks are Overridable, so a subclass can intercept or replace the forwarding for any
    ''' single event while the rest keep the default path.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements IMsTscAxEvents.OnConnecting
        ' Callbacks that carry no data still build a new System.EventArgs on each call, so every
        ' parent handler takes the same (sender, e) shape.
        Dim e As New System.EventArgs()
        parent.OnOnConnectingEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnConnected() Implements IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs()
        parent.OnOnConnectedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs()
        parent.OnOnLoginCompleteEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As System.Int32) Implements IMsTscAxEvents.OnDisconnected
        ' The disconnect reason is copied into the event object's constructor unchanged; handlers
        ' read it from e.
        Dim e As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.OnOnDisconnectedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs()
        parent.OnOnEnterFullScreenModeEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs()
        parent.OnOnLeaveFullScreenModeEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnChannelReceivedData(ByVal chanName As System.String, ByVal data As System.String) Implements IMsTscAxEvents.OnChannelReceivedData
        ' Both strings go into the event object as received, with no check for Nothing or empty
        ' values.
        Dim e As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.OnOnChannelReceivedDataEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs()
        parent.OnOnRequestGoFullScreenEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs()
        parent.OnOnRequestLeaveFullScreenEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As System.Int32) Implements IMsTscAxEvents.OnFatalError
        Dim e As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.OnOnFatalErrorEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As System.Int32) Implements IMsTscAxEvents.OnWarning
        Dim e As New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.OnOnWarningEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As System.Int32, ByVal height As System.Int32) Implements IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.OnOnRemoteDesktopSizeChangeEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs()
        parent.OnOnIdleTimeoutNotificationEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs()
        parent.OnOnRequestContainerMinimizeEventHandler(parent, e)
    End Sub

    Public Overridable Function OnConfirmClose() As System.Boolean Implements IMsTscAxEvents.OnConfirmClose
        ' The event object is built with no arguments. The Boolean returned to the caller comes
        ' solely from the parent's handler method, not from any field of e.
        Dim e As New IMsTscAxEvents_OnConfirmCloseEvent()
        Return parent.OnOnConfirmCloseEventHandler(parent, e)
    End Function

    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As System.String) As System.Boolean Implements IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The Boolean answer for the received public key is whatever the parent's handler returns;
        ' this class adds no default and no check of its own.
        Return parent.OnOnReceivedTSPublicKeyEventHandler(parent, e)
    End Function

    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As System.Int32, ByVal attemptCount As System.Int32) As MSTSCLib.AutoReconnectContinueState Implements IMsTscAxEvents.OnAutoReconnecting
        Dim e As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The AutoReconnectContinueState returned to the caller is decided entirely by the
        ' parent's handler, which gets both the disconnect reason and the attempt count.
        Return parent.OnOnAutoReconnectingEventHandler(parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs()
        parent.OnOnAuthenticationWarningDisplayedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs()
        parent.OnOnAuthenticationWarningDismissedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As System.String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As System.Boolean) Implements IMsTscAxEvents.OnRemoteProgramResult
        ' The RemoteProgramResult value and the Boolean flag are passed through unconverted
        ' alongside the program string.
        Dim e As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.OnOnRemoteProgramResultEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As System.Boolean, ByVal uDisplayInformation As System.UInt32) Implements IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.OnOnRemoteProgramDisplayedEventHandler(parent, e)
    End Sub

    ''' <summary>
    ''' hwnd is ByRef, which makes this the only callback here whose argument can be changed for the
    ''' caller.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As System.Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.OnOnRemoteWindowDisplayedEventHandler(parent, e)
        ' Runs after the handler so that any handle a handler stored in e.hwnd reaches the caller.
        ' If this copy ran before the handler call, handler changes would be lost; if the handlers
        ' leave it alone, the original value is written back.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As System.Int32) Implements IMsTscAxEvents.OnLogonError
        Dim e As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.OnOnLogonErrorEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As System.Int32) Implements IMsTscAxEvents.OnFocusReleased
        Dim e As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.OnOnFocusReleasedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As System.String) Implements IMsTscAxEvents.OnUserNameAcquired
        Dim e As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.OnOnUserNameAcquiredEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As System.Boolean) Implements IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.OnOnMouseInputModeChangedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As System.String) Implements IMsTscAxEvents.OnServiceMessageReceived
        Dim e As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.OnOnServiceMessageReceivedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs()
        parent.OnOnConnectionBarPullDownEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As System.UInt32, ByVal bandwidth As System.Int32, ByVal rtt As System.Int32) Implements IMsTscAxEvents.OnNetworkStatusChanged
        ' qualityLevel stays UInt32 while bandwidth and rtt stay Int32; the types match the
        ' interface signature and nothing is converted.
        Dim e As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.OnOnNetworkStatusChangedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New System.EventArgs()
        parent.OnOnDevicesButtonPressedEventHandler(parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements IMsTscAxEvents.OnAutoReconnected
        Dim e As New System.EventArgs()
        parent.OnOnAutoReconnectedEventHandler(parent, e)
    End Sub

    ''' <summary>
    ''' Unlike OnAutoReconnecting, this is a Sub, so no answer goes back to the caller. Nothing is
    ''' read back from e after the handler runs, so handler changes to it have no effect here.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As System.Int32, ByVal networkAvailable As System.Boolean, ByVal attemptCount As System.Int32, ByVal maxAttemptCount As System.Int32) Implements IMsTscAxEvents.OnAutoReconnecting2
        Dim e As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.OnOnAutoReconnecting2EventHandler(parent, e)
    End Sub

End Class
End Namespace
