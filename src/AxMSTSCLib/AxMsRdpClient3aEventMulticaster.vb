' Receives event callbacks from the remote desktop ActiveX control through the IMsTscAxEvents COM
' interface and forwards each one to the owning AxMsRdpClient3a wrapper. Each callback packs its
' arguments into an event-args object, or a plain System.EventArgs when it has none, and calls the
' parent's matching Raise method with the parent as sender. OnConfirmClose, OnReceivedTSPublicKey
' and OnAutoReconnecting store the Raise method's result in their args and return it to the
' control. OnRemoteWindowDisplayed copies hwnd from its args back into its ByRef parameter. The
' only state is the parent reference, which the constructor sets and which must be non-null before
' the first callback arrives.
Imports System.Runtime.InteropServices
Imports MSTSCLib

Namespace AxMSTSCLib

    ''' <summary>
    ''' With ClassInterfaceType.None, COM clients see no generated class interface, only the
    ''' interfaces the class implements, so the control reaches this object through IMsTscAxEvents
    ''' alone.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class AxMsRdpClient3aEventMulticaster
        Implements IMsTscAxEvents

        ''' <summary>
        ''' The wrapper that receives every forwarded event. It is also passed as the sender, so
        ''' handlers see the wrapper rather than this object.
        ''' </summary>
        Private parent As AxMsRdpClient3a

        ''' <summary>
        ''' No null check is made here. A null parent only fails later, with a
        ''' NullReferenceException on the first event the control fires.
        ''' </summary>
        Public Sub New(ByVal parent As AxMsRdpClient3a)
            MyBase.New()
            Me.parent = parent
        End Sub

        ''' <summary>
        ''' Every callback is Overridable, so a subclass can change how a single event is forwarded
        ''' without touching the others.
        ''' </summary>
        Public Overridable Sub OnConnecting() Implements IMsTscAxEvents.OnConnecting
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnConnecting(parent, e)
        End Sub


        Public Overridable Sub OnConnected() Implements IMsTscAxEvents.OnConnected
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnConnected(parent, e)
        End Sub


        Public Overridable Sub OnLoginComplete() Implements IMsTscAxEvents.OnLoginComplete
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnLoginComplete(parent, e)
        End Sub


        Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements IMsTscAxEvents.OnDisconnected
            ' The disconnect reason is passed through as a raw integer. Any meaning given to it is
            ' up to the handlers.
            Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
            parent.RaiseOnDisconnected(parent, e)
        End Sub


        Public Overridable Sub OnEnterFullScreenMode() Implements IMsTscAxEvents.OnEnterFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnEnterFullScreenMode(parent, e)
        End Sub


        Public Overridable Sub OnLeaveFullScreenMode() Implements IMsTscAxEvents.OnLeaveFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnLeaveFullScreenMode(parent, e)
        End Sub


        ''' <summary>
        ''' The channel name and payload arrive as strings and are handed on unchanged, with no
        ''' decoding or validation.
        ''' </summary>
        Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements IMsTscAxEvents.OnChannelReceivedData
            Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
            parent.RaiseOnChannelReceivedData(parent, e)
        End Sub


        Public Overridable Sub OnRequestGoFullScreen() Implements IMsTscAxEvents.OnRequestGoFullScreen
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnRequestGoFullScreen(parent, e)
        End Sub


        Public Overridable Sub OnRequestLeaveFullScreen() Implements IMsTscAxEvents.OnRequestLeaveFullScreen
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnRequestLeaveFullScreen(parent, e)
        End Sub


        ''' <summary>
        ''' Like OnWarning and OnLogonError below, this wraps a single integer code in its own args
        ''' type and adds nothing else.
        ''' </summary>
        Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements IMsTscAxEvents.OnFatalError
            Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
            parent.RaiseOnFatalError(parent, e)
        End Sub


        Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements IMsTscAxEvents.OnWarning
            Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
            parent.RaiseOnWarning(parent, e)
        End Sub


        ''' <summary>
        ''' Width and height are forwarded as given. No range or sign check is made on them.
        ''' </summary>
        Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements IMsTscAxEvents.OnRemoteDesktopSizeChange
            Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
            parent.RaiseOnRemoteDesktopSizeChange(parent, e)
        End Sub


        Public Overridable Sub OnIdleTimeoutNotification() Implements IMsTscAxEvents.OnIdleTimeoutNotification
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnIdleTimeoutNotification(parent, e)
        End Sub


        Public Overridable Sub OnRequestContainerMinimize() Implements IMsTscAxEvents.OnRequestContainerMinimize
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnRequestContainerMinimize(parent, e)
        End Sub


        Public Overridable Function OnConfirmClose() As Boolean Implements IMsTscAxEvents.OnConfirmClose
            Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
            ' The assignment replaces whatever a handler wrote into e.pfAllowClose during the
            ' raise with the value that RaiseOnConfirmClose returns.
            e.pfAllowClose = parent.RaiseOnConfirmClose(parent, e)
            ' The client gets the answer the wrapper stored in pfAllowClose. With no handler it
            ' keeps the value the args were constructed with.
            Return e.pfAllowClose
        End Function


        Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements IMsTscAxEvents.OnReceivedTSPublicKey
            Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
            ' As in OnConfirmClose, the Raise method's return value overwrites the field before it
            ' is read back, so the control gets exactly that value.
            e.pfContinueLogon = parent.RaiseOnReceivedTSPublicKey(parent, e)
            ' Whether logon continues is decided by the answer stored in pfContinueLogon.
            Return e.pfContinueLogon
        End Function


        ''' <summary>
        ''' The attempt count and disconnect reason only go into the args. The caller depends
        ''' entirely on the returned AutoReconnectContinueState.
        ''' </summary>
        Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As AutoReconnectContinueState Implements IMsTscAxEvents.OnAutoReconnecting
            Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
            ' Any state a handler set directly on the args is replaced here by the result of
            ' RaiseOnAutoReconnecting.
            e.autoReconnectContinueState = parent.RaiseOnAutoReconnecting(parent, e)
            ' The reconnect decision is read back from the args here. With no handler it keeps
            ' the value set when the args were built.
            Return e.autoReconnectContinueState
        End Function

        Public Overridable Sub OnAuthenticationWarningDisplayed() Implements IMsTscAxEvents.OnAuthenticationWarningDisplayed
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnAuthenticationWarningDisplayed(parent, e)
        End Sub


        Public Overridable Sub OnAuthenticationWarningDismissed() Implements IMsTscAxEvents.OnAuthenticationWarningDismissed
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnAuthenticationWarningDismissed(parent, e)
        End Sub


        ''' <summary>
        ''' The result arrives already typed as the RemoteProgramResult enum and is forwarded with
        ''' the program name and executable flag.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements IMsTscAxEvents.OnRemoteProgramResult
            Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
            parent.RaiseOnRemoteProgramResult(parent, e)
        End Sub


        ''' <summary>
        ''' uDisplayInformation is unsigned and is passed into the args without conversion.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements IMsTscAxEvents.OnRemoteProgramDisplayed
            Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
            parent.RaiseOnRemoteProgramDisplayed(parent, e)
        End Sub


        ''' <summary>
        ''' hwnd is ByRef, so this callback can pass a handle back to the control as well as receive
        ''' one.
        ''' </summary>
        Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As _RemotableHandle, ByVal windowAttribute As RemoteWindowDisplayedAttribute) Implements IMsTscAxEvents.OnRemoteWindowDisplayed
            ' The args are built from the handle as received, so handlers start with the control's
            ' value.
            Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
            parent.RaiseOnRemoteWindowDisplayed(parent, e)
            ' Copying e.hwnd back is what returns a handler's replacement handle to the control.
            ' Without this line any change would stay inside the args. If no handler changes it,
            ' the original value is written back.
            hwnd = e.hwnd
        End Sub


        Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements IMsTscAxEvents.OnLogonError
            Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
            parent.RaiseOnLogonError(parent, e)
        End Sub


        ''' <summary>
        ''' iDirection is forwarded as a raw integer, leaving its meaning to the handlers.
        ''' </summary>
        Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements IMsTscAxEvents.OnFocusReleased
            Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
            parent.RaiseOnFocusReleased(parent, e)
        End Sub


        Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements IMsTscAxEvents.OnUserNameAcquired
            Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
            parent.RaiseOnUserNameAcquired(parent, e)
        End Sub


        ''' <summary>
        ''' The flag is true when the control reports relative mouse mode and is passed on as is.
        ''' </summary>
        Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements IMsTscAxEvents.OnMouseInputModeChanged
            Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
            parent.RaiseOnMouseInputModeChanged(parent, e)
        End Sub


        Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements IMsTscAxEvents.OnServiceMessageReceived
            Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
            parent.RaiseOnServiceMessageReceived(parent, e)
        End Sub


        Public Overridable Sub OnConnectionBarPullDown() Implements IMsTscAxEvents.OnConnectionBarPullDown
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnConnectionBarPullDown(parent, e)
        End Sub


        ''' <summary>
        ''' qualityLevel is unsigned while bandwidth and rtt are signed integers. All three are
        ''' stored in the args unchanged.
        ''' </summary>
        Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements IMsTscAxEvents.OnNetworkStatusChanged
            Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
            parent.RaiseOnNetworkStatusChanged(parent, e)
        End Sub


        Public Overridable Sub OnDevicesButtonPressed() Implements IMsTscAxEvents.OnDevicesButtonPressed
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnDevicesButtonPressed(parent, e)
        End Sub


        Public Overridable Sub OnAutoReconnected() Implements IMsTscAxEvents.OnAutoReconnected
            Dim e As System.EventArgs = New System.EventArgs()
            parent.RaiseOnAutoReconnected(parent, e)
        End Sub


        ''' <summary>
        ''' Unlike OnAutoReconnecting, this variant returns nothing, so handlers cannot steer the
        ''' reconnect through this path. They only observe the network flag and the attempt count
        ''' against the maximum.
        ''' </summary>
        Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements IMsTscAxEvents.OnAutoReconnecting2
            Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
            parent.RaiseOnAutoReconnecting2(parent, e)
        End Sub
    End Class
End Namespace
