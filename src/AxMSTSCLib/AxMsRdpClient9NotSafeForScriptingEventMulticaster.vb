' Receives remote desktop control callbacks through the IMsTscAxEvents interface and turns each
' one into a .NET event raised on the AxMsRdpClient9NotSafeForScripting object passed to the
' constructor. Every handler packs its callback arguments into an event-args object, or a new
' System.EventArgs when there are none, and then calls the matching RaiseOn method on that parent.
' The parent is passed as the sender, so subscribers see the control rather than this forwarding
' object. Three handlers return the parent's result to the caller, and one copies a ByRef handle
' back after the event has run.
Imports MSTSCLib
Imports System.Runtime.InteropServices

Namespace AxMSTSCLib

    ''' <summary>
    ''' ClassInterfaceType.None stops COM interop from generating a class interface, so COM reaches
    ''' this object only through the interfaces it implements, which here is IMsTscAxEvents.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)>
    Public Class AxMsRdpClient9NotSafeForScriptingEventMulticaster
        Implements IMsTscAxEvents

        ''' <summary>
        ''' This is the only state the class keeps. It is assigned once in the constructor and is
        ''' read by every handler, so it must not be Nothing, or the first callback throws a
        ''' NullReferenceException.
        ''' </summary>
        Private parent As AxMsRdpClient9NotSafeForScripting

        ''' <summary>
        ''' Binds this forwarder to a single control instance. Every event is later relayed to that
        ''' instance.
        ''' </summary>
        Public Sub New(ByVal parent As AxMsRdpClient9NotSafeForScripting)
            MyBase.New
            Me.parent = parent
        End Sub

        ''' <summary>
        ''' Each callback creates a fresh EventArgs instance, so subscribers never share an args
        ''' object between raises. The handlers are Overridable, so a subclass can intercept a
        ''' callback before it reaches the parent.
        ''' </summary>
        Public Overridable Sub OnConnecting() Implements IMsTscAxEvents.OnConnecting
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnConnecting(Me.parent, e)
        End Sub

        Public Overridable Sub OnConnected() Implements IMsTscAxEvents.OnConnected
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnConnected(Me.parent, e)
        End Sub

        Public Overridable Sub OnLoginComplete() Implements IMsTscAxEvents.OnLoginComplete
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnLoginComplete(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The integer disconnect reason is handed to subscribers unchanged inside the event args.
        ''' It is not translated or checked here.
        ''' </summary>
        Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements IMsTscAxEvents.OnDisconnected
            Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
            Me.parent.RaiseOnOnDisconnected(Me.parent, e)
        End Sub

        Public Overridable Sub OnEnterFullScreenMode() Implements IMsTscAxEvents.OnEnterFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnEnterFullScreenMode(Me.parent, e)
        End Sub

        Public Overridable Sub OnLeaveFullScreenMode() Implements IMsTscAxEvents.OnLeaveFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnLeaveFullScreenMode(Me.parent, e)
        End Sub

        ''' <summary>
        ''' Both the channel name and the data string pass through as received, with no decoding or
        ''' length check in this method.
        ''' </summary>
        Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements IMsTscAxEvents.OnChannelReceivedData
            Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
            Me.parent.RaiseOnOnChannelReceivedData(Me.parent, e)
        End Sub

        Public Overridable Sub OnRequestGoFullScreen() Implements IMsTscAxEvents.OnRequestGoFullScreen
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnRequestGoFullScreen(Me.parent, e)
        End Sub

        Public Overridable Sub OnRequestLeaveFullScreen() Implements IMsTscAxEvents.OnRequestLeaveFullScreen
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnRequestLeaveFullScreen(Me.parent, e)
        End Sub

        ''' <summary>
        ''' Like OnWarning below, this wraps a single integer code unchanged. Nothing in this method
        ''' interprets its value.
        ''' </summary>
        Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements IMsTscAxEvents.OnFatalError
            Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
            Me.parent.RaiseOnOnFatalError(Me.parent, e)
        End Sub

        Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements IMsTscAxEvents.OnWarning
            Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
            Me.parent.RaiseOnOnWarning(Me.parent, e)
        End Sub

        ''' <summary>
        ''' Width and height are copied into the args in that order. No range check is done, so zero
        ''' or negative values reach subscribers as given.
        ''' </summary>
        Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements IMsTscAxEvents.OnRemoteDesktopSizeChange
            Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
            Me.parent.RaiseOnOnRemoteDesktopSizeChange(Me.parent, e)
        End Sub

        Public Overridable Sub OnIdleTimeoutNotification() Implements IMsTscAxEvents.OnIdleTimeoutNotification
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnIdleTimeoutNotification(Me.parent, e)
        End Sub

        Public Overridable Sub OnRequestContainerMinimize() Implements IMsTscAxEvents.OnRequestContainerMinimize
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnRequestContainerMinimize(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The args object is built with no values, and the Boolean that RaiseOnOnConfirmClose
        ''' returns is passed straight back to the caller. This lets subscribers influence the
        ''' answer through the parent.
        ''' </summary>
        Public Overridable Function OnConfirmClose() As Boolean Implements IMsTscAxEvents.OnConfirmClose
            Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent
            Return Me.parent.RaiseOnOnConfirmClose(Me.parent, e)
        End Function

        ''' <summary>
        ''' The public key string goes into the args. The Boolean result of the raise is returned
        ''' unchanged to the caller, so the parent's answer decides what the callback reports.
        ''' </summary>
        Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements IMsTscAxEvents.OnReceivedTSPublicKey
            Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
            Return Me.parent.RaiseOnOnReceivedTSPublicKey(Me.parent, e)
        End Function

        ''' <summary>
        ''' The AutoReconnectContinueState returned to the caller is exactly what the parent's raise
        ''' method produces. For example, with disconnectReason 3 and attemptCount 2, both values
        ''' travel in the args and the parent's returned state is the reply.
        ''' </summary>
        Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements IMsTscAxEvents.OnAutoReconnecting
            Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
            Return Me.parent.RaiseOnOnAutoReconnecting(Me.parent, e)
        End Function

        Public Overridable Sub OnAuthenticationWarningDisplayed() Implements IMsTscAxEvents.OnAuthenticationWarningDisplayed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnAuthenticationWarningDisplayed(Me.parent, e)
        End Sub

        Public Overridable Sub OnAuthenticationWarningDismissed() Implements IMsTscAxEvents.OnAuthenticationWarningDismissed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnAuthenticationWarningDismissed(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The program name, the RemoteProgramResult value and the executable flag are bundled in
        ''' that order. The event gives nothing back to the caller.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements IMsTscAxEvents.OnRemoteProgramResult
            Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
            Me.parent.RaiseOnOnRemoteProgramResult(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The display flag and the unsigned display information value are forwarded as given.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements IMsTscAxEvents.OnRemoteProgramDisplayed
            Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
            Me.parent.RaiseOnOnRemoteProgramDisplayed(Me.parent, e)
        End Sub

        ''' <summary>
        ''' hwnd is ByRef, so the args object is seeded with the caller's handle, and whatever the
        ''' args hold after the event is written back.
        ''' </summary>
        Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements IMsTscAxEvents.OnRemoteWindowDisplayed
            Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
            Me.parent.RaiseOnOnRemoteWindowDisplayed(Me.parent, e)
            ' This step must follow the raise. Without it, any handle stored into e.hwnd by a
            ' subscriber would never reach the caller, which would keep its original value.
            hwnd = e.hwnd
        End Sub

        Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements IMsTscAxEvents.OnLogonError
            Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
            Me.parent.RaiseOnOnLogonError(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The direction integer is passed through unchanged. This method gives it no meaning.
        ''' </summary>
        Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements IMsTscAxEvents.OnFocusReleased
            Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
            Me.parent.RaiseOnOnFocusReleased(Me.parent, e)
        End Sub

        Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements IMsTscAxEvents.OnUserNameAcquired
            Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
            Me.parent.RaiseOnOnUserNameAcquired(Me.parent, e)
        End Sub

        ''' <summary>
        ''' The Boolean is forwarded as received. Nothing here records or applies the mouse mode.
        ''' </summary>
        Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements IMsTscAxEvents.OnMouseInputModeChanged
            Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
            Me.parent.RaiseOnOnMouseInputModeChanged(Me.parent, e)
        End Sub

        Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements IMsTscAxEvents.OnServiceMessageReceived
            Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
            Me.parent.RaiseOnOnServiceMessageReceived(Me.parent, e)
        End Sub

        Public Overridable Sub OnConnectionBarPullDown() Implements IMsTscAxEvents.OnConnectionBarPullDown
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnConnectionBarPullDown(Me.parent, e)
        End Sub

        ''' <summary>
        ''' Quality level is unsigned while bandwidth and round-trip time are signed integers. All
        ''' three are copied into the args in the order qualityLevel, bandwidth, rtt.
        ''' </summary>
        Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements IMsTscAxEvents.OnNetworkStatusChanged
            Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
            Me.parent.RaiseOnOnNetworkStatusChanged(Me.parent, e)
        End Sub

        Public Overridable Sub OnDevicesButtonPressed() Implements IMsTscAxEvents.OnDevicesButtonPressed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnDevicesButtonPressed(Me.parent, e)
        End Sub

        Public Overridable Sub OnAutoReconnected() Implements IMsTscAxEvents.OnAutoReconnected
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnOnAutoReconnected(Me.parent, e)
        End Sub

        ''' <summary>
        ''' Unlike OnAutoReconnecting, this is a Sub, so subscribers cannot return a continue state
        ''' to the caller. All four values, including the current and maximum attempt counts, are
        ''' only reported.
        ''' </summary>
        Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements IMsTscAxEvents.OnAutoReconnecting2
            Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
            Me.parent.RaiseOnOnAutoReconnecting2(Me.parent, e)
        End Sub
    End Class
End Namespace
