''' <summary>
''' The events and the member guard of the wrappers of AxMSTSCLib. A wrapper constructs here, but its
''' control never does, so the events are driven through each wrapper's own multicaster.
''' </summary>
Public Class WrapperTests
    ''' <summary>
    ''' Every wrapper with its multicaster; the first four also forward the control's members.
    ''' </summary>
    Private Shared ReadOnly Names As String() = {"AxMsRdpClient2", "AxMsRdpClient2a", "AxMsRdpClient3a", "AxMsRdpClient3NotSafeForScripting",
        "AxMsRdpClient2NotSafeForScripting", "AxMsRdpClient3", "AxMsRdpClient4", "AxMsRdpClient4a", "AxMsRdpClient4NotSafeForScripting",
        "AxMsRdpClient5", "AxMsRdpClient6", "AxMsRdpClient6NotSafeForScripting", "AxMsRdpClient7", "AxMsRdpClient7NotSafeForScripting",
        "AxMsRdpClient8", "AxMsRdpClient8NotSafeForScripting", "AxMsRdpClient9", "AxMsRdpClient9NotSafeForScripting",
        "AxMsRdpClientNotSafeForScripting", "AxMsTscAxNotSafeForScripting"}

    ''' <summary>
    ''' One single-element row per name, the shape xUnit's MemberData expects, so each theory below
    ''' runs once for each of the twenty wrappers.
    ''' </summary>
    Public Shared ReadOnly Property Wrappers As IEnumerable(Of Object())
        Get
            Return Names.Select(Function(n) New Object() {n})
        End Get
    End Property

    ''' <summary>
    ''' The first four names, the only wrappers whose own members are called in
    ''' MembersThrowBeforeTheControlExists.
    ''' </summary>
    Public Shared ReadOnly Property WrappersWithMembers As IEnumerable(Of Object())
        Get
            Return Wrappers.Take(4)
        End Get
    End Property

    ''' <summary>
    ''' Looks up the type named after the wrapper's full name plus "EventMulticaster" in the
    ''' wrapper's assembly and builds it around the wrapper. Calling the returned IMsTscAxEvents
    ''' then raises the wrapper's events the way the control would.
    ''' </summary>
    Private Shared Function SinkOf(ByVal wrapper As AxHost) As MSTSCLib.IMsTscAxEvents
        Dim t = wrapper.GetType().Assembly.GetType(wrapper.GetType().FullName & "EventMulticaster")
        Return CType(Activator.CreateInstance(t, wrapper), MSTSCLib.IMsTscAxEvents)
    End Function

    ''' <summary>
    ''' Creates the wrapper by name with its parameterless constructor, taking it from the assembly
    ''' that holds AxMsRdpClient2.
    ''' </summary>
    Private Shared Function Make(ByVal name As String) As AxHost
        Return CType(Activator.CreateInstance(GetType(AxMsRdpClient2).Assembly.GetType("AxMSTSCLib." & name)), AxHost)
    End Function

    ''' <summary>
    ''' Records each event by name with its sender and arguments.
    ''' </summary>
    Private Class Recorder
        ''' <summary>
        ''' The Name and Log fields are set per subscription, so one shared log records which event
        ''' fired.
        ''' </summary>
        Public Name As String
        Public Log As List(Of Tuple(Of String, Object, Object))
        ''' <summary>
        ''' Generic so that MakeGenericMethod can close it over each event's argument type, giving a
        ''' method whose signature matches that event's handler delegate.
        ''' </summary>
        Public Sub Record(Of T)(ByVal sender As Object, ByVal e As T)
            Log.Add(Tuple.Create(Of String, Object, Object)(Name, sender, e))
        End Sub
    End Class

    <Theory, MemberData(NameOf(Wrappers))>
    Public Sub EveryEventReachesTheWrapperWithItsArguments(ByVal name As String)
        Dim w = Make(name)
        Dim log As New List(Of Tuple(Of String, Object, Object))
        ' Only events declared on the wrapper type itself, so those inherited from AxHost and
        ' Control are not subscribed.
        For Each ev In w.GetType().GetEvents().Where(Function(x) x.DeclaringType Is w.GetType())
            ' The second parameter of the handler's Invoke is the event's argument type.
            Dim argType = ev.EventHandlerType.GetMethod("Invoke").GetParameters()(1).ParameterType
            ev.AddEventHandler(w, [Delegate].CreateDelegate(ev.EventHandlerType, New Recorder With {.Name = ev.Name, .Log = log},
                                                            GetType(Recorder).GetMethod("Record").MakeGenericMethod(argType)))
        Next
        ' Setting the public handler fields replaces whatever the loop above attached to these
        ' three answering events, because they need a handler that returns a value. Log1 always
        ' returns True, so these handlers answer True, and OnAutoReconnecting answers
        ' autoReconnectContinueStop.
        w.GetType().GetField("OnConfirmCloseEvent").SetValue(w, New IMsTscAxEvents_OnConfirmCloseEventHandler(Function(s, e) Log1(log, "OnConfirmClose", s, e)))
        w.GetType().GetField("OnReceivedTSPublicKeyEvent").SetValue(w, New IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler(Function(s, e) Log1(log, "OnReceivedTSPublicKey", s, e)))
        w.GetType().GetField("OnAutoReconnectingEvent").SetValue(w, New IMsTscAxEvents_OnAutoReconnectingEventHandler(
            Function(s, e) If(Log1(log, "OnAutoReconnecting", s, e), MSTSCLib.AutoReconnectContinueState.autoReconnectContinueStop, Nothing)))
        ' The OnRemoteWindowDisplayed handler swaps the handle in its arguments. Later the
        ' caller's own hwnd ({1, 11}) is expected to come back as {9, 99}, which shows the handle
        ' is passed back out by reference.
        Dim replaced As New MSTSCLib._RemotableHandle With {.fContext = 9, .u = 99}
        w.GetType().GetEvent("OnRemoteWindowDisplayed").AddEventHandler(w, New IMsTscAxEvents_OnRemoteWindowDisplayedEventHandler(Sub(s, e) e.hwnd = replaced))

        Dim sink = SinkOf(w)
        ' Checks that the latest log entry has this event's name and the wrapper as sender, then
        ' clears the log so the next check sees only its own event. It returns the arguments for
        ' value checks.
        Dim expect = Function(ev As String) As Object
                         Assert.Equal(ev, log.Last().Item1)
                         Assert.Same(w, log.Last().Item2)
                         Dim e = log.Last().Item3
                         log.Clear()
                         Return e
                     End Function
        ' These events carry no data. Assert.IsType requires their arguments to be exactly
        ' EventArgs, not a subtype.
        For Each plain In {"OnConnecting", "OnConnected", "OnLoginComplete", "OnEnterFullScreenMode", "OnLeaveFullScreenMode",
                           "OnRequestGoFullScreen", "OnRequestLeaveFullScreen", "OnIdleTimeoutNotification", "OnRequestContainerMinimize",
                           "OnAuthenticationWarningDisplayed", "OnAuthenticationWarningDismissed", "OnConnectionBarPullDown",
                           "OnDevicesButtonPressed", "OnAutoReconnected"}
            ' Invoked through reflection on the interface because the method name is only known as
            ' a string.
            GetType(MSTSCLib.IMsTscAxEvents).GetMethod(plain).Invoke(sink, Nothing)
            Assert.IsType(Of EventArgs)(expect(plain))
        Next
        ' Each event's arguments must carry the values passed to the sink, for example disconnect
        ' reason 3 into discReason.
        sink.OnDisconnected(3)
        Assert.Equal(3, CType(expect("OnDisconnected"), IMsTscAxEvents_OnDisconnectedEvent).discReason)
        sink.OnChannelReceivedData("chan", "data")
        Dim cd = CType(expect("OnChannelReceivedData"), IMsTscAxEvents_OnChannelReceivedDataEvent)
        Assert.Equal({"chan", "data"}, {cd.chanName, cd.data})
        sink.OnFatalError(4)
        Assert.Equal(4, CType(expect("OnFatalError"), IMsTscAxEvents_OnFatalErrorEvent).errorCode)
        sink.OnWarning(5)
        Assert.Equal(5, CType(expect("OnWarning"), IMsTscAxEvents_OnWarningEvent).warningCode)
        sink.OnRemoteDesktopSizeChange(640, 480)
        Dim sz = CType(expect("OnRemoteDesktopSizeChange"), IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        Assert.Equal({640, 480}, {sz.width, sz.height})
        ' The sink hands back what the handler returned, True from Log1.
        Assert.True(sink.OnConfirmClose())
        Assert.IsType(Of IMsTscAxEvents_OnConfirmCloseEvent)(expect("OnConfirmClose"))
        Assert.True(sink.OnReceivedTSPublicKey("key"))
        Assert.Equal("key", CType(expect("OnReceivedTSPublicKey"), IMsTscAxEvents_OnReceivedTSPublicKeyEvent).publicKey)
        ' The handler's autoReconnectContinueStop reaches the caller in place of the default.
        Assert.Equal(MSTSCLib.AutoReconnectContinueState.autoReconnectContinueStop, sink.OnAutoReconnecting(6, 2))
        Dim ar = CType(expect("OnAutoReconnecting"), IMsTscAxEvents_OnAutoReconnectingEvent)
        Assert.Equal({6, 2}, {ar.disconnectReason, ar.attemptCount})
        sink.OnRemoteProgramResult("prog", MSTSCLib.RemoteProgramResult.remoteAppResultOk, True)
        Dim rp = CType(expect("OnRemoteProgramResult"), IMsTscAxEvents_OnRemoteProgramResultEvent)
        Assert.Equal(Tuple.Create("prog", MSTSCLib.RemoteProgramResult.remoteAppResultOk, True), Tuple.Create(rp.bstrRemoteProgram, rp.lError, rp.vbIsExecutable))
        sink.OnRemoteProgramDisplayed(True, 7UI)
        Dim pd = CType(expect("OnRemoteProgramDisplayed"), IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
        Assert.Equal(Tuple.Create(True, 7UI), Tuple.Create(pd.vbDisplayed, pd.uDisplayInformation))
        Dim hwnd As New MSTSCLib._RemotableHandle With {.fContext = 1, .u = 11}
        sink.OnRemoteWindowDisplayed(True, hwnd, MSTSCLib.RemoteWindowDisplayedAttribute.remoteAppWindowNone)
        Dim wd = CType(expect("OnRemoteWindowDisplayed"), IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
        Assert.True(wd.vbDisplayed)
        ' hwnd was passed in as {1, 11}; it equals replaced only if the handler's change flowed
        ' back through the sink.
        Assert.Equal(replaced, hwnd)
        sink.OnLogonError(8)
        Assert.Equal(8, CType(expect("OnLogonError"), IMsTscAxEvents_OnLogonErrorEvent).lError)
        sink.OnFocusReleased(-1)
        Assert.Equal(-1, CType(expect("OnFocusReleased"), IMsTscAxEvents_OnFocusReleasedEvent).iDirection)
        sink.OnUserNameAcquired("user")
        Assert.Equal("user", CType(expect("OnUserNameAcquired"), IMsTscAxEvents_OnUserNameAcquiredEvent).bstrUserName)
        sink.OnMouseInputModeChanged(True)
        Assert.True(CType(expect("OnMouseInputModeChanged"), IMsTscAxEvents_OnMouseInputModeChangedEvent).fMouseModeRelative)
        sink.OnServiceMessageReceived("msg")
        Assert.Equal("msg", CType(expect("OnServiceMessageReceived"), IMsTscAxEvents_OnServiceMessageReceivedEvent).serviceMessage)
        sink.OnNetworkStatusChanged(2UI, 100, 30)
        Dim ns = CType(expect("OnNetworkStatusChanged"), IMsTscAxEvents_OnNetworkStatusChangedEvent)
        Assert.Equal(Tuple.Create(2UI, 100, 30), Tuple.Create(ns.qualityLevel, ns.bandwidth, ns.rtt))
        sink.OnAutoReconnecting2(6, True, 2, 5)
        Dim a2 = CType(expect("OnAutoReconnecting2"), IMsTscAxEvents_OnAutoReconnecting2Event)
        Assert.Equal(Tuple.Create(6, True, 2, 5), Tuple.Create(a2.disconnectReason, a2.networkAvailable, a2.attemptCount, a2.maxAttemptCount))
    End Sub

    ''' <summary>
    ''' Logs under the given name, then returns True, so every answering handler above answers True.
    ''' </summary>
    Private Shared Function Log1(ByVal log As List(Of Tuple(Of String, Object, Object)), ByVal name As String, ByVal s As Object, ByVal e As Object) As Boolean
        log.Add(Tuple.Create(name, s, e))
        Return True
    End Function

    ''' <summary>
    ''' With no handler attached, the answering events must return their defaults: False, False and
    ''' autoReconnectContinueAutomatic.
    ''' </summary>
    <Theory, MemberData(NameOf(Wrappers))>
    Public Sub AnsweringEventsWithoutHandlerGiveTheDefaults(ByVal name As String)
        Dim sink = SinkOf(Make(name))
        Assert.False(sink.OnConfirmClose())
        Assert.False(sink.OnReceivedTSPublicKey("key"))
        Assert.Equal(MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic, sink.OnAutoReconnecting(1, 1))
    End Sub

    <Theory, MemberData(NameOf(WrappersWithMembers))>
    Public Sub MembersThrowBeforeTheControlExists(ByVal name As String)
        Dim w = Make(name)
        ' DeclaredOnly keeps just the members the wrapper itself forwards, not those of AxHost or
        ' Control.
        Dim flags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly
        Dim calls As New List(Of Action)
        For Each p In w.GetType().GetProperties(flags)
            If p.CanRead Then calls.Add(Sub() p.GetValue(w))
            ' Setters get a default value: zero for value types, Nothing otherwise.
            If p.CanWrite Then calls.Add(Sub() p.SetValue(w, If(p.PropertyType.IsValueType, Activator.CreateInstance(p.PropertyType), Nothing)))
        Next
        ' IsSpecialName drops property accessors and event add/remove methods, which are already
        ' covered or are not forwarded members.
        For Each m In w.GetType().GetMethods(flags).Where(Function(x) Not x.IsSpecialName)
            calls.Add(Sub() m.Invoke(w, m.GetParameters().Select(Function(x) If(x.ParameterType.IsValueType, Activator.CreateInstance(x.ParameterType), Nothing)).ToArray()))
        Next
        ' Guards against a reflection lookup that finds almost nothing and lets the loop below
        ' pass vacuously.
        Assert.True(calls.Count > 30)
        For Each c In calls
            ' Reflection wraps whatever the member throws in TargetInvocationException. The inner
            ' exception must be AxHost.InvalidActiveXStateException, since the control was never
            ' created.
            Dim ex = Assert.Throws(Of Reflection.TargetInvocationException)(c)
            Assert.IsType(Of AxHost.InvalidActiveXStateException)(ex.InnerException)
        Next
    End Sub
End Class
