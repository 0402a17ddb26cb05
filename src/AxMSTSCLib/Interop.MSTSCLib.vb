' Turns the remote desktop control's COM event callbacks into .NET events on a wrapper control.
' The control calls a method of AxMsTscAxNotSafeForScriptingEventMulticaster. That method packs
' the callback's arguments into one of the IMsTscAxEvents_*Event objects, or into a fresh
' System.EventArgs when there are none. It then hands that object, with the wrapper as sender, to
' the wrapper's matching RaiseOnOn method. The only shared state is the multicaster's reference to
' its wrapper, which must be supplied at construction before any callback can be forwarded.
' Answers reach the control only through the three callbacks that return values and through the
' ByRef hwnd of OnRemoteWindowDisplayed.
Namespace AxMSTSCLib

''' <summary>
''' Carries the reason code of a disconnect. The multicaster passes the integer through unchanged,
''' so any meaning of its values comes from the control, not from this class.
''' </summary>
Public Class IMsTscAxEvents_OnDisconnectedEvent

	Public Sub New(ByVal discReason As Integer)
		MyBase.NEW()
		Me.discReason = discReason
	End Sub
	''' <summary>
	''' A public field rather than a property, so handlers can read or overwrite it; after raising,
	''' the multicaster reads nothing back from this object.
	''' </summary>
	Public discReason As Integer
End Class 

''' <summary>
''' Both strings are stored exactly as the control supplied them, with no check for Nothing or empty
''' here, so handlers must allow for either.
''' </summary>
Public Class IMsTscAxEvents_OnChannelReceivedDataEvent

	Public Sub New(ByVal chanName As String, ByVal data As String)
		MyBase.NEW()
		Me.chanName = chanName
		Me.data = data
	End Sub
	Public chanName As String
	Public data As String
End Class 

Public Class IMsTscAxEvents_OnFatalErrorEvent

	Public Sub New(ByVal errorCode As Integer)
		MyBase.NEW()
		Me.errorCode = errorCode
	End Sub
	Public errorCode As Integer
End Class 

Public Class IMsTscAxEvents_OnWarningEvent

	Public Sub New(ByVal warningCode As Integer)
		MyBase.NEW()
		Me.warningCode = warningCode
	End Sub
	Public warningCode As Integer
End Class 

''' <summary>
''' The size is stored as given; no range check happens here, so whatever width and height the
''' control reports, zero included, reaches handlers unchanged.
''' </summary>
Public Class IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent

	Public Sub New(ByVal width As Integer, ByVal height As Integer)
		MyBase.NEW()
		Me.width = width
		Me.height = height
	End Sub
	Public width As Integer
	Public height As Integer
End Class 

''' <summary>
''' The close decision travels back through the return value of RaiseOnOnConfirmClose; only the
''' AxMsRdpClient4NotSafeForScripting sink reads it back from pfAllowClose instead.
''' </summary>
Public Class IMsTscAxEvents_OnConfirmCloseEvent

	Public Sub New()
		MyBase.NEW()
	End Sub
	''' <summary>
	''' The constructor does not set this field, so it starts as False on every instance, and
	''' OnConfirmClose creates a new instance for each close request.
	''' </summary>
	Public pfAllowClose As Boolean
End Class 

Public Class IMsTscAxEvents_OnReceivedTSPublicKeyEvent

	Public Sub New(ByVal publicKey As String)
		MyBase.NEW()
		Me.publicKey = publicKey
	End Sub
	Public publicKey As String
	''' <summary>
	''' The constructor does not set this field, so it starts as False for each event object. The
	''' multicaster answers the control with the return value of RaiseOnOnReceivedTSPublicKey, not
	''' with this field.
	''' </summary>
	Public pfContinueLogon As Boolean
End Class 

Public Class IMsTscAxEvents_OnAutoReconnectingEvent

	Public Sub New(ByVal disconnectReason As Integer, ByVal attemptCount As Integer)
		MyBase.NEW()
		Me.disconnectReason = disconnectReason
		Me.attemptCount = attemptCount
	End Sub
	Public disconnectReason As Integer
	Public attemptCount As Integer
	''' <summary>
	''' The constructor leaves this at the enum's default. OnAutoReconnecting returns whatever
	''' RaiseOnOnAutoReconnecting yields rather than reading this field back.
	''' </summary>
	Public autoReconnectContinueState As MSTSCLib.AutoReconnectContinueState
End Class 

Public Class IMsTscAxEvents_OnRemoteProgramResultEvent

	''' <summary>
	''' lError here is typed as the RemoteProgramResult enum, while IMsTscAxEvents_OnLogonErrorEvent
	''' keeps its lError as a plain Integer.
	''' </summary>
	Public Sub New(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean)
		MyBase.NEW()
		Me.bstrRemoteProgram = bstrRemoteProgram
		Me.lError = lError
		Me.vbIsExecutable = vbIsExecutable
	End Sub
	Public bstrRemoteProgram As String
	Public lError As MSTSCLib.RemoteProgramResult
	Public vbIsExecutable As Boolean
End Class 

Public Class IMsTscAxEvents_OnRemoteProgramDisplayedEvent

	Public Sub New(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger)
		MyBase.NEW()
		Me.vbDisplayed = vbDisplayed
		Me.uDisplayInformation = uDisplayInformation
	End Sub
	Public vbDisplayed As Boolean
	Public uDisplayInformation As UInteger
End Class 

Public Class IMsTscAxEvents_OnRemoteWindowDisplayedEvent

	Public Sub New(ByVal vbDisplayed As Boolean, ByVal hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute)
		MyBase.NEW()
		Me.vbDisplayed = vbDisplayed
		Me.hwnd = hwnd
		Me.windowAttribute = windowAttribute
	End Sub
	Public vbDisplayed As Boolean
	''' <summary>
	''' This is the only field the multicaster copies back to its caller after raising, so a handler
	''' that assigns it changes what the control receives.
	''' </summary>
	Public hwnd As MSTSCLib._RemotableHandle
	Public windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute
End Class 

Public Class IMsTscAxEvents_OnLogonErrorEvent

	Public Sub New(ByVal lError As Integer)
		MyBase.NEW()
		Me.lError = lError
	End Sub
	Public lError As Integer
End Class 

Public Class IMsTscAxEvents_OnFocusReleasedEvent

	Public Sub New(ByVal iDirection As Integer)
		MyBase.NEW()
		Me.iDirection = iDirection
	End Sub
	Public iDirection As Integer
End Class 

Public Class IMsTscAxEvents_OnUserNameAcquiredEvent

	Public Sub New(ByVal bstrUserName As String)
		MyBase.NEW()
		Me.bstrUserName = bstrUserName
	End Sub
	Public bstrUserName As String
End Class 

Public Class IMsTscAxEvents_OnMouseInputModeChangedEvent

	Public Sub New(ByVal fMouseModeRelative As Boolean)
		MyBase.NEW()
		Me.fMouseModeRelative = fMouseModeRelative
	End Sub
	Public fMouseModeRelative As Boolean
End Class 

Public Class IMsTscAxEvents_OnServiceMessageReceivedEvent

	Public Sub New(ByVal serviceMessage As String)
		MyBase.NEW()
		Me.serviceMessage = serviceMessage
	End Sub
	Public serviceMessage As String
End Class 

Public Class IMsTscAxEvents_OnNetworkStatusChangedEvent

	''' <summary>
	''' The field types follow the interface: qualityLevel is unsigned while bandwidth and rtt are
	''' signed Integers, and all three are stored unchanged.
	''' </summary>
	Public Sub New(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer)
		MyBase.NEW()
		Me.qualityLevel = qualityLevel
		Me.bandwidth = bandwidth
		Me.rtt = rtt
	End Sub
	Public qualityLevel As UInteger
	Public bandwidth As Integer
	Public rtt As Integer
End Class 

''' <summary>
''' Unlike IMsTscAxEvents_OnAutoReconnectingEvent, this has no field for a decision, and its handler
''' type is a Sub. The second reconnect callback therefore only informs and cannot steer
''' reconnection.
''' </summary>
Public Class IMsTscAxEvents_OnAutoReconnecting2Event

	Public Sub New(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer)
		MyBase.NEW()
		Me.disconnectReason = disconnectReason
		Me.networkAvailable = networkAvailable
		Me.attemptCount = attemptCount
		Me.maxAttemptCount = maxAttemptCount
	End Sub
	Public disconnectReason As Integer
	Public networkAvailable As Boolean
	Public attemptCount As Integer
	Public maxAttemptCount As Integer
End Class 

''' <summary>
''' The handler types of the wrappers' events. The three that are functions hand the handler's answer
''' back to the control through the multicaster.
''' </summary>
Public Delegate Sub IMsTscAxEvents_OnDisconnectedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
Public Delegate Sub IMsTscAxEvents_OnChannelReceivedDataEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
Public Delegate Sub IMsTscAxEvents_OnFatalErrorEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
Public Delegate Sub IMsTscAxEvents_OnWarningEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
Public Delegate Sub IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
Public Delegate Function IMsTscAxEvents_OnConfirmCloseEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
Public Delegate Function IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
Public Delegate Function IMsTscAxEvents_OnAutoReconnectingEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
Public Delegate Sub IMsTscAxEvents_OnRemoteProgramResultEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
Public Delegate Sub IMsTscAxEvents_OnRemoteProgramDisplayedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
Public Delegate Sub IMsTscAxEvents_OnRemoteWindowDisplayedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
Public Delegate Sub IMsTscAxEvents_OnLogonErrorEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
Public Delegate Sub IMsTscAxEvents_OnFocusReleasedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
Public Delegate Sub IMsTscAxEvents_OnUserNameAcquiredEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
Public Delegate Sub IMsTscAxEvents_OnMouseInputModeChangedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
Public Delegate Sub IMsTscAxEvents_OnServiceMessageReceivedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
Public Delegate Sub IMsTscAxEvents_OnNetworkStatusChangedEventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
Public Delegate Sub IMsTscAxEvents_OnAutoReconnecting2EventHandler(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)

''' <summary>
''' ClassInterfaceType.None means no class interface is generated for COM, so the control reaches
''' this object only through the IMsTscAxEvents interface it implements.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class AxMsTscAxNotSafeForScriptingEventMulticaster
    Inherits System.Object
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' The wrapper is kept for the life of this object and dereferenced in every callback, so
    ''' constructing with Nothing makes the first callback throw a NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsTscAxNotSafeForScripting)
        MyBase.New()
        _parent = parent
    End Sub

    ''' <summary>
    ''' Serves both as the target whose RaiseOnOn method is called and as the sender argument, so
    ''' handlers see the wrapper control as sender, never the multicaster.
    ''' </summary>
    Private _parent As AxMsTscAxNotSafeForScripting

    ''' <summary>
    ''' Each method is Overridable, so a subclass can change how one callback is forwarded while
    ''' inheriting the rest.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        ' Callbacks without arguments still pass a newly created System.EventArgs, so every
        ' handler receives a non-null e.
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnConnecting(_parent, e)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnConnected(_parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnLoginComplete(_parent, e)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        ' A disconnect reported with discReason 3, for example, reaches the wrapper's handlers as
        ' e.discReason = 3.
        Dim e As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        _parent.RaiseOnOnDisconnected(_parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnEnterFullScreenMode(_parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnLeaveFullScreenMode(_parent, e)
    End Sub

    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        _parent.RaiseOnOnChannelReceivedData(_parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnRequestGoFullScreen(_parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnRequestLeaveFullScreen(_parent, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        _parent.RaiseOnOnFatalError(_parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As New IMsTscAxEvents_OnWarningEvent(warningCode)
        _parent.RaiseOnOnWarning(_parent, e)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        _parent.RaiseOnOnRemoteDesktopSizeChange(_parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnIdleTimeoutNotification(_parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnRequestContainerMinimize(_parent, e)
    End Sub

    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        ' Each close request builds a new event object, so a value a handler left in pfAllowClose
        ' during an earlier request never carries over.
        Dim e As New IMsTscAxEvents_OnConfirmCloseEvent()
        Return _parent.RaiseOnOnConfirmClose(_parent, e)
    End Function

    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The Boolean from the wrapper is the callback's result and goes straight back to the
        ' control; the public key itself only flows outward through e.
        Return _parent.RaiseOnOnReceivedTSPublicKey(_parent, e)
    End Function

    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The AutoReconnectContinueState produced by the wrapper becomes this callback's result.
        ' The counts travel outward unchanged, so an attemptCount of 2 reads as e.attemptCount =
        ' 2.
        Return _parent.RaiseOnOnAutoReconnecting(_parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnAuthenticationWarningDisplayed(_parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnAuthenticationWarningDismissed(_parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        ' The three arguments are copied into e in the same order as the constructor's parameters;
        ' nothing is returned to the control.
        Dim e As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        _parent.RaiseOnOnRemoteProgramResult(_parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        _parent.RaiseOnOnRemoteProgramDisplayed(_parent, e)
    End Sub

    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        ' hwnd arrives ByRef, and the event object takes its value for handlers to read or
        ' replace.
        Dim e As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        _parent.RaiseOnOnRemoteWindowDisplayed(_parent, e)
        ' Runs only after the handlers have finished, so the control sees the final e.hwnd.
        ' Without this line, any value a handler stored in e.hwnd would never reach the caller.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        ' The logon error code is forwarded as a raw Integer; e.lError holds exactly the value the
        ' control passed in.
        Dim e As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        _parent.RaiseOnOnLogonError(_parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        _parent.RaiseOnOnFocusReleased(_parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        ' The user name string is forwarded as received, with no trimming or null check before
        ' handlers see it.
        Dim e As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        _parent.RaiseOnOnUserNameAcquired(_parent, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        _parent.RaiseOnOnMouseInputModeChanged(_parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        _parent.RaiseOnOnServiceMessageReceived(_parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnConnectionBarPullDown(_parent, e)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        ' The values pass through untouched; qualityLevel 2, bandwidth 5000 and rtt 40 arrive in e
        ' as those same numbers.
        Dim e As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        _parent.RaiseOnOnNetworkStatusChanged(_parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnDevicesButtonPressed(_parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As New System.EventArgs()
        _parent.RaiseOnOnAutoReconnected(_parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        ' The four arguments land in e unchanged. Because this is a Sub, nothing a handler writes
        ' into e reaches the control, unlike OnAutoReconnecting's returned decision.
        Dim e As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        _parent.RaiseOnOnAutoReconnecting2(_parent, e)
    End Sub

End Class
End Namespace
