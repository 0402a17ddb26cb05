' Receives the remote desktop control's COM event callbacks through IMsTscAxEvents and turns each
' one into a .NET event raised on the owning AxMsRdpClient2. Each callback follows the same path:
' pack its arguments into an event-args object (a plain System.EventArgs when there are none),
' then hand it to the parent's matching RaiseOnOn method with the parent itself as sender. The
' only shared state is the parent reference, set once in the constructor. Callbacks that return a
' value pass the parent's result straight back to the COM caller, and one ByRef argument is copied
' back from its event-args object after the handlers run.
Namespace AxMSTSCLib
    ''' <summary>
    ''' With ClassInterfaceType.None no class interface is generated for COM, so COM callers reach
    ''' this object only through the interfaces it implements, here IMsTscAxEvents.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
    Public Class AxMsRdpClient2EventMulticaster
        Implements MSTSCLib.IMsTscAxEvents

        ''' <summary>
        ''' Owning control that every callback forwards to and also passes as the event sender; it
        ''' is assigned only in the constructor and never replaced.
        ''' </summary>
        Private _parent As AxMsRdpClient2

        ''' <summary>
        ''' The parent must be non-null: nothing checks it here, and every callback dereferences it,
        ''' so a null parent would throw a NullReferenceException on the first event received.
        ''' </summary>
        Public Sub New(ByVal parent As AxMsRdpClient2)
            MyBase.New()
            Me._parent = parent
        End Sub

        ''' <summary>
        ''' No-argument callbacks allocate a fresh EventArgs per call and pass the parent, not this
        ''' multicaster, as sender, so subscribers see the control itself as the source. The methods
        ''' are Overridable so a subclass can intercept a single callback before or instead of
        ''' forwarding it.
        ''' </summary>
        Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnConnecting(Me._parent, e)
        End Sub

        Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnConnected(Me._parent, e)
        End Sub

        Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnLoginComplete(Me._parent, e)
        End Sub

        ''' <summary>
        ''' The disconnect reason integer is passed through unchanged inside the event-args object;
        ''' no interpretation or range check happens here.
        ''' </summary>
        Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
            Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
            Me._parent.RaiseOnOnDisconnected(Me._parent, e)
        End Sub

        Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnEnterFullScreenMode(Me._parent, e)
        End Sub

        Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnLeaveFullScreenMode(Me._parent, e)
        End Sub

        ''' <summary>
        ''' Channel name and payload strings are wrapped exactly as received, so empty or null
        ''' values reach the parent's handlers as they are.
        ''' </summary>
        Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
            Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
            Me._parent.RaiseOnOnChannelReceivedData(Me._parent, e)
        End Sub

        Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnRequestGoFullScreen(Me._parent, e)
        End Sub

        Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnRequestLeaveFullScreen(Me._parent, e)
        End Sub

        Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
            Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
            Me._parent.RaiseOnOnFatalError(Me._parent, e)
        End Sub

        Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
            Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
            Me._parent.RaiseOnOnWarning(Me._parent, e)
        End Sub

        Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
            Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
            Me._parent.RaiseOnOnRemoteDesktopSizeChange(Me._parent, e)
        End Sub

        Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnIdleTimeoutNotification(Me._parent, e)
        End Sub

        Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnRequestContainerMinimize(Me._parent, e)
        End Sub

        ''' <summary>
        ''' The Boolean returned to the COM caller is whatever RaiseOnOnConfirmClose returns, so the
        ''' decision is made by the parent and its subscribers, not here; the event-args object
        ''' takes no constructor arguments.
        ''' </summary>
        Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
            Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
            Return Me._parent.RaiseOnOnConfirmClose(Me._parent, e)
        End Function

        ''' <summary>
        ''' As with OnConfirmClose, the result comes from the parent: the key string goes into the
        ''' event-args object and the parent's Boolean answer is handed back to the control
        ''' unchanged.
        ''' </summary>
        Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
            Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
            Return Me._parent.RaiseOnOnReceivedTSPublicKey(Me._parent, e)
        End Function

        ''' <summary>
        ''' Returns the parent's AutoReconnectContinueState for this attempt. For example, with
        ''' disconnectReason 5 and attemptCount 2, both integers travel into the event-args object
        ''' unchanged, and whatever state RaiseOnOnAutoReconnecting returns becomes the control's
        ''' answer.
        ''' </summary>
        Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
            Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
            Return Me._parent.RaiseOnOnAutoReconnecting(Me._parent, e)
        End Function

        Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnAuthenticationWarningDisplayed(Me._parent, e)
        End Sub

        Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnAuthenticationWarningDismissed(Me._parent, e)
        End Sub

        ''' <summary>
        ''' lError already arrives as the typed RemoteProgramResult enum, so the three values are
        ''' packaged without any conversion.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
            Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
            Me._parent.RaiseOnOnRemoteProgramResult(Me._parent, e)
        End Sub

        Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
            Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
            Me._parent.RaiseOnOnRemoteProgramDisplayed(Me._parent, e)
        End Sub

        Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
            Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
            Me._parent.RaiseOnOnRemoteWindowDisplayed(Me._parent, e)
            ' hwnd is ByRef, so after the handlers run, the value held in e.hwnd is copied back to
            ' the caller's handle; a handler that changes e.hwnd thereby changes what the control
            ' receives, and dropping this step would discard that change.
            hwnd = e.hwnd
        End Sub

        ''' <summary>
        ''' The logon error code stays a plain Integer; no mapping to a message or enum is done
        ''' here.
        ''' </summary>
        Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
            Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
            Me._parent.RaiseOnOnLogonError(Me._parent, e)
        End Sub

        Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
            Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
            Me._parent.RaiseOnOnFocusReleased(Me._parent, e)
        End Sub

        Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
            Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
            Me._parent.RaiseOnOnUserNameAcquired(Me._parent, e)
        End Sub

        Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
            Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
            Me._parent.RaiseOnOnMouseInputModeChanged(Me._parent, e)
        End Sub

        Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
            Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
            Me._parent.RaiseOnOnServiceMessageReceived(Me._parent, e)
        End Sub

        Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnConnectionBarPullDown(Me._parent, e)
        End Sub

        ''' <summary>
        ''' qualityLevel is unsigned while bandwidth and rtt are signed, matching the interface
        ''' signature; all three are forwarded as received.
        ''' </summary>
        Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
            Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
            Me._parent.RaiseOnOnNetworkStatusChanged(Me._parent, e)
        End Sub

        Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnDevicesButtonPressed(Me._parent, e)
        End Sub

        ''' <summary>
        ''' Takes no arguments and keeps no count or state shared with the reconnecting callbacks;
        ''' any pairing of attempts with this completion is left to subscribers.
        ''' </summary>
        Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
            Dim e As System.EventArgs = New System.EventArgs()
            Me._parent.RaiseOnOnAutoReconnected(Me._parent, e)
        End Sub

        ''' <summary>
        ''' Unlike OnAutoReconnecting, this variant is a Sub, so the parent's handlers cannot send a
        ''' continue state back through this path; the four values are only reported.
        ''' </summary>
        Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
            Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
            Me._parent.RaiseOnOnAutoReconnecting2(Me._parent, e)
        End Sub
    End Class
End Namespace
