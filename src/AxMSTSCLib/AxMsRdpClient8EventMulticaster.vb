' Receives the remote desktop control's COM event callbacks and relays each one to the owning
' AxMsRdpClient8 wrapper. Each callback packs its arguments into an event-args object and hands it
' to the parent's matching RaiseOnOn method, with the parent as sender. The three callbacks that
' return a value pass back whatever that Raise method returns. The one ByRef argument is copied
' back from the event-args object after raising. The only shared state is the parent reference
' fixed at construction.
Option Strict Off
Option Explicit On
Imports System
Imports System.Windows.Forms
Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None keeps COM from generating a class interface, so the event source reaches
''' this object only through the IMsTscAxEvents members it implements.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class AxMsRdpClient8EventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' Every callback calls through this field without checking it. It must refer to the owning
    ''' control before the sink can receive any event.
    ''' </summary>
    Dim parent As AxMsRdpClient8

    ''' <summary>
    ''' The sink is bound to one parent for its whole life, because no member reassigns the field.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient8)
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Parameterless callbacks like this one build a new EventArgs and pass the parent, not this
    ''' sink, as sender. Subscribers on the control therefore see the control as the source.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As New System.EventArgs
        parent.RaiseOnOnConnecting(parent, e)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs
        parent.RaiseOnOnConnected(parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs
        parent.RaiseOnOnLoginComplete(parent, e)
    End Sub

    ''' <summary>
    ''' The integer reason code travels unchanged inside the event-args object, so a reason of 3
    ''' reaches subscribers as 3.
    ''' </summary>
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim e As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.RaiseOnOnDisconnected(parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs
        parent.RaiseOnOnEnterFullScreenMode(parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs
        parent.RaiseOnOnLeaveFullScreenMode(parent, e)
    End Sub

    ''' <summary>
    ''' Both strings are passed through as given, with no channel-name filtering here. Every
    ''' channel's data reaches the same parent Raise method.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.RaiseOnOnChannelReceivedData(parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs
        parent.RaiseOnOnRequestGoFullScreen(parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs
        parent.RaiseOnOnRequestLeaveFullScreen(parent, e)
    End Sub

    ''' <summary>
    ''' Error codes, like the warning and logon codes below, pass through untranslated. Any meaning
    ''' must come from the handlers.
    ''' </summary>
    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.RaiseOnOnFatalError(parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.RaiseOnOnWarning(parent, e)
    End Sub

    ''' <summary>
    ''' The width comes first and the height second, in the same order the COM caller supplies them.
    ''' For example, 1920 and 1080 arrive as width 1920 and height 1080.
    ''' </summary>
    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.RaiseOnOnRemoteDesktopSizeChange(parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs
        parent.RaiseOnOnIdleTimeoutNotification(parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs
        parent.RaiseOnOnRequestContainerMinimize(parent, e)
    End Sub

    ''' <summary>
    ''' The event-args object starts with no values from the caller. The Boolean sent back to COM is
    ''' exactly what the parent's Raise method returns.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim e As New IMsTscAxEvents_OnConfirmCloseEvent()
        Return parent.RaiseOnOnConfirmClose(parent, e)
    End Function

    ''' <summary>
    ''' The parent's Boolean result is returned directly to the COM caller for the received key.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        Return parent.RaiseOnOnReceivedTSPublicKey(parent, e)
    End Function

    ''' <summary>
    ''' The parent returns an AutoReconnectContinueState, and it is passed straight back.
    ''' Subscribers on the control can therefore steer the reconnect attempt that the disconnect
    ''' reason and attempt count describe.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        Return parent.RaiseOnOnAutoReconnecting(parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs
        parent.RaiseOnOnAuthenticationWarningDisplayed(parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs
        parent.RaiseOnOnAuthenticationWarningDismissed(parent, e)
    End Sub

    ''' <summary>
    ''' The program name, result code and executable flag are bundled as given into one event-args
    ''' object.
    ''' </summary>
    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.RaiseOnOnRemoteProgramResult(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.RaiseOnOnRemoteProgramDisplayed(parent, e)
    End Sub

    ''' <summary>
    ''' The hwnd parameter is ByRef, so a handler may replace it through the event-args object.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.RaiseOnOnRemoteWindowDisplayed(parent, e)
        ' This copy-back must follow the raise. Reading e.hwnd before handlers run, or skipping
        ' this line, would hand the caller the original handle and lose any change made by a
        ' subscriber.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.RaiseOnOnLogonError(parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.RaiseOnOnFocusReleased(parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.RaiseOnOnUserNameAcquired(parent, e)
    End Sub

    ''' <summary>
    ''' The Boolean mouse-mode flag is forwarded unchanged inside its event-args object.
    ''' </summary>
    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.RaiseOnOnMouseInputModeChanged(parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.RaiseOnOnServiceMessageReceived(parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs
        parent.RaiseOnOnConnectionBarPullDown(parent, e)
    End Sub

    ''' <summary>
    ''' The unsigned quality level and the signed bandwidth and round-trip values are forwarded
    ''' together, in the order received.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim e As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.RaiseOnOnNetworkStatusChanged(parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New System.EventArgs
        parent.RaiseOnOnDevicesButtonPressed(parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As New System.EventArgs
        parent.RaiseOnOnAutoReconnected(parent, e)
    End Sub

    ''' <summary>
    ''' Unlike OnAutoReconnecting, this variant returns nothing, so subscribers cannot send a
    ''' continue decision back through it. It carries network availability and the maximum attempt
    ''' count in addition.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim e As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.RaiseOnOnAutoReconnecting2(parent, e)
    End Sub

End Class
End Namespace
