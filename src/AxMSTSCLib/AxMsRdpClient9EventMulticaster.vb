' Relays every callback of the remote desktop ActiveX control's event sink interface to the
' AxMsRdpClient9 wrapper given to the constructor. Each callback packs its arguments into an event
' object and calls the matching RaiseOn method on that wrapper. Callbacks without arguments use a
' plain System.EventArgs. The others use the IMsTscAxEvents_*Event type named for the callback.
' The three callbacks that return a value hand back whatever the wrapper's raise method returns,
' so the wrapper's handlers decide what the control is told. The only shared state is the wrapper
' reference, which must be supplied before the object is registered to receive callbacks.
Option Strict Off

Imports AxMSTSCLib
Imports MSTSCLib

Namespace AxMSTSCLib
''' <summary>
''' With ClassInterfaceType.None, COM is given no generated class interface for this type. Callers
''' reach it only through the interfaces it implements, here the IMsTscAxEvents sink.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class AxMsRdpClient9EventMulticaster
	Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' Set once by the constructor and read by every callback. If Nothing is passed in, the first
    ''' callback to arrive throws a NullReferenceException instead of raising an event.
    ''' </summary>
    Private parent As AxMsRdpClient9
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="parent">The object where we fire events</param>
    Public Sub New(ByVal parent As AxMsRdpClient9)
        ' Stored so each callback can pass this wrapper both as the target of the RaiseOn call and
        ' as the sender seen by handlers.
        Me.parent = parent
    End Sub

    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        ' A new EventArgs is made per callback. Passing parent rather than Me as the sender means
        ' handlers see the control wrapper, not this relay object.
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnConnecting(parent, oEvent)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnConnected(parent, oEvent)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnLoginComplete(parent, oEvent)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        ' The disconnect reason is copied unchanged into the event object. It is not interpreted
        ' or checked here.
        Dim oEvent As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.RaiseOnOnDisconnected(parent, oEvent)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnEnterFullScreenMode(parent, oEvent)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnLeaveFullScreenMode(parent, oEvent)
    End Sub

    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        ' The channel name and its payload both arrive and travel as strings. They are placed in
        ' the event object in the same order the control delivers them.
        Dim oEvent As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.RaiseOnOnChannelReceivedData(parent, oEvent)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnRequestGoFullScreen(parent, oEvent)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnRequestLeaveFullScreen(parent, oEvent)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        ' The error code reaches handlers untouched. This callback does nothing beyond raising the
        ' event.
        Dim oEvent As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.RaiseOnOnFatalError(parent, oEvent)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim oEvent As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.RaiseOnOnWarning(parent, oEvent)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        ' Width and height are passed through as the two integers the control reports, with no
        ' range check.
        Dim oEvent As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.RaiseOnOnRemoteDesktopSizeChange(parent, oEvent)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnIdleTimeoutNotification(parent, oEvent)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnRequestContainerMinimize(parent, oEvent)
    End Sub

    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        ' The event object starts with no arguments. Whatever the wrapper's raise method returns
        ' becomes the Boolean answer this callback gives the control.
        Dim oEvent As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
        Return parent.RaiseOnOnConfirmClose(parent, oEvent)
    End Function

    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim oEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The Boolean the wrapper returns after its handlers run is sent back to the control as
        ' the result of this callback. The key string itself is not altered here.
        Return parent.RaiseOnOnReceivedTSPublicKey(parent, oEvent)
    End Function

    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim oEvent As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The AutoReconnectContinueState returned by the wrapper is what the control receives. For
        ' example, handlers given disconnectReason 3 and attemptCount 2 choose the value that
        ' flows back out of this return.
        Return parent.RaiseOnOnAutoReconnecting(parent, oEvent)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnAuthenticationWarningDisplayed(parent, oEvent)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnAuthenticationWarningDismissed(parent, oEvent)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        ' The program name, its RemoteProgramResult and the executable flag are wrapped together
        ' in one event object.
        Dim oEvent As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.RaiseOnOnRemoteProgramResult(parent, oEvent)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        ' The display flag and the unsigned display information are passed through unchanged.
        Dim oEvent As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.RaiseOnOnRemoteProgramDisplayed(parent, oEvent)
    End Sub

    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        ' hwnd is a ByRef parameter, so it is copied into the event object here and handlers see
        ' and may replace oEvent.hwnd.
        Dim oEvent As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.RaiseOnOnRemoteWindowDisplayed(parent, oEvent)
        ' Writing oEvent.hwnd back into the ByRef parameter after the raise sends any handler
        ' change to the calling control. Without this assignment, edits made by handlers would
        ' stay inside the event object.
        hwnd = oEvent.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        ' The logon error integer is relayed as is. The meaning of the code is left to handlers.
        Dim oEvent As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.RaiseOnOnLogonError(parent, oEvent)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        ' The direction value from the control reaches handlers untouched.
        Dim oEvent As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.RaiseOnOnFocusReleased(parent, oEvent)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        ' The user name string is forwarded unchanged to handlers.
        Dim oEvent As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.RaiseOnOnUserNameAcquired(parent, oEvent)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        ' The Boolean tells handlers whether mouse input is now relative.
        Dim oEvent As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.RaiseOnOnMouseInputModeChanged(parent, oEvent)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        ' The service message string is forwarded unchanged.
        Dim oEvent As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.RaiseOnOnServiceMessageReceived(parent, oEvent)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnConnectionBarPullDown(parent, oEvent)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        ' All three network values keep their original types: the quality level stays unsigned
        ' while bandwidth and round-trip time stay signed.
        Dim oEvent As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.RaiseOnOnNetworkStatusChanged(parent, oEvent)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim oEvent As System.EventArgs = New System.EventArgs()
        parent.RaiseOnOnDevicesButtonPressed(parent, oEvent)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim oEvent As System.EventArgs = New System.EventArgs()
        ' Unlike OnAutoReconnecting, this callback carries no data, so a fresh empty EventArgs is
        ' raised.
        parent.RaiseOnOnAutoReconnected(parent, oEvent)
    End Sub

    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        ' This variant is a Sub, so, unlike OnAutoReconnecting, handlers cannot send a continue
        ' state back. The four values are only reported.
        Dim oEvent As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.RaiseOnOnAutoReconnecting2(parent, oEvent)
    End Sub

End Class
End Namespace
