Namespace AxMSTSCLib
''' <summary>
''' Hosts the remote desktop ActiveX control of this CLSID and raises its IMsTscAxEvents events.
''' </summary>
<System.Windows.Forms.AxHost.ClsidAttribute("{4edcb26c-d24c-4e72-af07-b576699ac0de}"), System.ComponentModel.DesignTimeVisible(True), System.ComponentModel.DefaultEvent("OnConnecting")> Public Class AxMsRdpClient4
    Inherits System.Windows.Forms.AxHost
    ''' <summary>
    ''' The sink advised on the control for IMsTscAxEvents. CreateSink builds a new one from this
    ''' host on each call and keeps it here while connected.
    ''' </summary>
    Private eventMulticaster As AxMsRdpClient4EventMulticaster
    ''' <summary>
    ''' Returned when the sink is advised and used by DetachSink to disconnect. It remains Nothing
    ''' until CreateSink gets through the cookie constructor.
    ''' </summary>
    Private cookie As System.Windows.Forms.AxHost.ConnectionPointCookie
    ''' <summary>
    ''' Set by AttachInterfaces from GetOcx. CreateSink passes it as the connection point source, so
    ''' it must be set before the sink can be attached.
    ''' </summary>
    Private ocx As MSTSCLib.IMsRdpClient4
    Public Sub New()
        ' The GUID string matches the ClsidAttribute, minus the braces.
        MyBase.New("4edcb26c-d24c-4e72-af07-b576699ac0de")
    End Sub
    ''' <summary>
    ''' These events can be raised only from inside this class, each through its RaiseOn sub.
    ''' System.EventHandler ones carry plain EventArgs, and the rest carry an IMsTscAxEvents_
    ''' argument object.
    ''' </summary>
    Public Event OnConnecting As System.EventHandler
    Public Event OnConnected As System.EventHandler
    Public Event OnLoginComplete As System.EventHandler
    Public Event OnDisconnected As IMsTscAxEvents_OnDisconnectedEventHandler
    Public Event OnEnterFullScreenMode As System.EventHandler
    Public Event OnLeaveFullScreenMode As System.EventHandler
    Public Event OnChannelReceivedData As IMsTscAxEvents_OnChannelReceivedDataEventHandler
    Public Event OnRequestGoFullScreen As System.EventHandler
    Public Event OnRequestLeaveFullScreen As System.EventHandler
    Public Event OnFatalError As IMsTscAxEvents_OnFatalErrorEventHandler
    Public Event OnWarning As IMsTscAxEvents_OnWarningEventHandler
    Public Event OnRemoteDesktopSizeChange As IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler
    Public Event OnIdleTimeoutNotification As System.EventHandler
    Public Event OnRequestContainerMinimize As System.EventHandler
    ''' <summary>
    ''' Delegate fields rather than events, because their handler types return a value and a VB
    ''' Event cannot. Callers assign or combine them directly, and the RaiseOn subs below write the
    ''' returned value into e.
    ''' </summary>
    Public OnConfirmCloseEvent As IMsTscAxEvents_OnConfirmCloseEventHandler
    ''' <summary>
    ''' If handlers are combined here, Invoke returns only the last one's result; for example, True
    ''' then False ends as False.
    ''' </summary>
    Public OnReceivedTSPublicKeyEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
    ''' <summary>
    ''' Leaving this Nothing means RaiseOnAutoReconnecting never writes autoReconnectContinueState.
    ''' </summary>
    Public OnAutoReconnectingEvent As IMsTscAxEvents_OnAutoReconnectingEventHandler
    Public Event OnAuthenticationWarningDisplayed As System.EventHandler
    Public Event OnAuthenticationWarningDismissed As System.EventHandler
    Public Event OnRemoteProgramResult As IMsTscAxEvents_OnRemoteProgramResultEventHandler
    Public Event OnRemoteProgramDisplayed As IMsTscAxEvents_OnRemoteProgramDisplayedEventHandler
    Public Event OnRemoteWindowDisplayed As IMsTscAxEvents_OnRemoteWindowDisplayedEventHandler
    Public Event OnLogonError As IMsTscAxEvents_OnLogonErrorEventHandler
    Public Event OnFocusReleased As IMsTscAxEvents_OnFocusReleasedEventHandler
    Public Event OnUserNameAcquired As IMsTscAxEvents_OnUserNameAcquiredEventHandler
    Public Event OnMouseInputModeChanged As IMsTscAxEvents_OnMouseInputModeChangedEventHandler
    Public Event OnServiceMessageReceived As IMsTscAxEvents_OnServiceMessageReceivedEventHandler
    Public Event OnConnectionBarPullDown As System.EventHandler
    Public Event OnNetworkStatusChanged As IMsTscAxEvents_OnNetworkStatusChangedEventHandler
    Public Event OnDevicesButtonPressed As System.EventHandler
    Public Event OnAutoReconnected As System.EventHandler
    Public Event OnAutoReconnecting2 As IMsTscAxEvents_OnAutoReconnecting2EventHandler
    ''' <summary>
    ''' AxHost calls this to connect events. A fresh multicaster is assigned first, then advised on
    ''' ocx. Any exception is swallowed, so when advising fails cookie keeps its prior value while
    ''' eventMulticaster is already new.
    ''' </summary>
    Protected Overrides Sub CreateSink()
        Try
            eventMulticaster = New AxMsRdpClient4EventMulticaster(Me)
            cookie = New System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Disconnects the cookie. The empty Catch also absorbs the NullReferenceException when cookie
    ''' was never set.
    ''' </summary>
    Protected Overrides Sub DetachSink()
        Try
            cookie.Disconnect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Casts to IMsRdpClient4. A failed cast is swallowed and ocx keeps its previous value, Nothing
    ''' on first use, which CreateSink then hands to the cookie.
    ''' </summary>
    Protected Overrides Sub AttachInterfaces()
        Try
            ocx = CType(Me.GetOcx, MSTSCLib.IMsRdpClient4)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The sub forwards sender and e as given, and does nothing without subscribers. Handlers run
    ''' synchronously on the calling thread in the order they subscribed.
    ''' </summary>
    Friend Sub RaiseOnConnecting(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnecting(sender, e)
    End Sub
    Friend Sub RaiseOnConnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnected(sender, e)
    End Sub
    Friend Sub RaiseOnLoginComplete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLoginComplete(sender, e)
    End Sub
    ''' <summary>
    ''' If a subscriber throws, later subscribers are skipped and the exception reaches this sub's
    ''' caller.
    ''' </summary>
    Friend Sub RaiseOnDisconnected(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
        RaiseEvent OnDisconnected(sender, e)
    End Sub
    Friend Sub RaiseOnEnterFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnEnterFullScreenMode(sender, e)
    End Sub
    Friend Sub RaiseOnLeaveFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLeaveFullScreenMode(sender, e)
    End Sub
    ''' <summary>
    ''' Every subscriber receives the same e reference the caller passed in.
    ''' </summary>
    Friend Sub RaiseOnChannelReceivedData(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
        RaiseEvent OnChannelReceivedData(sender, e)
    End Sub
    Friend Sub RaiseOnRequestGoFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestGoFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnRequestLeaveFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestLeaveFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnFatalError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
        RaiseEvent OnFatalError(sender, e)
    End Sub
    Friend Sub RaiseOnWarning(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
        RaiseEvent OnWarning(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteDesktopSizeChange(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        RaiseEvent OnRemoteDesktopSizeChange(sender, e)
    End Sub
    Friend Sub RaiseOnIdleTimeoutNotification(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnIdleTimeoutNotification(sender, e)
    End Sub
    Friend Sub RaiseOnRequestContainerMinimize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestContainerMinimize(sender, e)
    End Sub
    ' Its multicaster reads the handler's answer back from e, so these three store it there.
    Friend Sub RaiseOnConfirmClose(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent)
        ' pfAllowClose is written only when a handler exists; with none it keeps the value e
        ' arrived with. With combined handlers, the last one's return is stored.
        If OnConfirmCloseEvent IsNot Nothing Then e.pfAllowClose = OnConfirmCloseEvent.Invoke(sender, e)
    End Sub
    Friend Sub RaiseOnReceivedTSPublicKey(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent)
        ' This stores into pfContinueLogon under the same rule: it is untouched without a handler,
        ' and the last combined handler's answer is kept otherwise.
        If OnReceivedTSPublicKeyEvent IsNot Nothing Then e.pfContinueLogon = OnReceivedTSPublicKeyEvent.Invoke(sender, e)
    End Sub
    Friend Sub RaiseOnAutoReconnecting(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent)
        ' With a handler, its returned state replaces autoReconnectContinueState. Without one, no
        ' default is written and the field stays as the caller set it.
        If OnAutoReconnectingEvent IsNot Nothing Then e.autoReconnectContinueState = OnAutoReconnectingEvent.Invoke(sender, e)
    End Sub
    Friend Sub RaiseOnAuthenticationWarningDisplayed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnAuthenticationWarningDismissed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDismissed(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteProgramResult(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
        RaiseEvent OnRemoteProgramResult(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteProgramDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
        RaiseEvent OnRemoteProgramDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteWindowDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
        RaiseEvent OnRemoteWindowDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnLogonError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
        RaiseEvent OnLogonError(sender, e)
    End Sub
    Friend Sub RaiseOnFocusReleased(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
        RaiseEvent OnFocusReleased(sender, e)
    End Sub
    Friend Sub RaiseOnUserNameAcquired(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
        RaiseEvent OnUserNameAcquired(sender, e)
    End Sub
    Friend Sub RaiseOnMouseInputModeChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
        RaiseEvent OnMouseInputModeChanged(sender, e)
    End Sub
    Friend Sub RaiseOnServiceMessageReceived(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
        RaiseEvent OnServiceMessageReceived(sender, e)
    End Sub
    ''' <summary>
    ''' Plain EventArgs, so subscribers see only that the event happened.
    ''' </summary>
    Friend Sub RaiseOnConnectionBarPullDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnectionBarPullDown(sender, e)
    End Sub
    Friend Sub RaiseOnNetworkStatusChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
        RaiseEvent OnNetworkStatusChanged(sender, e)
    End Sub
    Friend Sub RaiseOnDevicesButtonPressed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnDevicesButtonPressed(sender, e)
    End Sub
    Friend Sub RaiseOnAutoReconnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAutoReconnected(sender, e)
    End Sub
    ''' <summary>
    ''' A normal event with no return value, so any number of handlers can subscribe without one
    ''' overriding another's answer.
    ''' </summary>
    Friend Sub RaiseOnAutoReconnecting2(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)
        RaiseEvent OnAutoReconnecting2(sender, e)
    End Sub
End Class
End Namespace
