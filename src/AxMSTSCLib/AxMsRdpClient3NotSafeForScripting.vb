' Hosts the Remote Desktop client ActiveX control as a Windows Forms control by deriving from
' AxHost, which creates the COM object from the CLSID given in the attribute and the constructor.
' When AxHost calls AttachInterfaces, the class stores the object's IMsRdpClient3 interface in
' ocx. Every property and method then forwards to ocx, and each first checks that ocx has been
' set. Events flow the other way: CreateSink connects an event multicaster to the control's
' IMsTscAxEvents connection point, and the Friend Raise methods turn incoming calls into .NET
' events. Three of those Raise methods return a value to their caller, and DetachSink closes the
' connection through the stored cookie.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Namespace AxMSTSCLib
	''' <summary>
	''' DesignTimeVisible lets the control appear in the designer toolbox, and DefaultEvent makes
	''' OnConnecting the handler the designer creates when the control is double-clicked. The CLSID
	''' here must stay identical to the string passed to MyBase.New; if the two differ, the designer
	''' and runtime creation would refer to different COM classes.
	''' </summary>
	<System.ComponentModel.DesignTimeVisible(True), System.Windows.Forms.AxHost.ClsidAttribute("{ace575fd-1fcf-4074-9401-ebab990fa9de}"), System.ComponentModel.DefaultEvent("OnConnecting")> _
	Public Class AxMsRdpClient3NotSafeForScripting
		Inherits System.Windows.Forms.AxHost
		''' <summary>
		''' Holds the COM control's IMsRdpClient3 interface. It is Nothing until AttachInterfaces
		''' succeeds, and it stays Nothing if the cast there fails. For that reason every member
		''' below tests it before use.
		''' </summary>
		Private ocx As MSTSCLib.IMsRdpClient3
		''' <summary>
		''' Sink object created in CreateSink and handed to the connection point. Keeping it in a
		''' field holds a reference to it for as long as the connection exists.
		''' </summary>
		Private eventMulticaster As AxMsRdpClient3NotSafeForScriptingEventMulticaster
		''' <summary>
		''' Handle for the event connection made in CreateSink. DetachSink uses it to disconnect. It
		''' is Nothing if CreateSink never ran or failed before the assignment.
		''' </summary>
		Private cookie As System.Windows.Forms.AxHost.ConnectionPointCookie
		''' <summary>
		''' Passes the CLSID to AxHost, which uses it to create the COM object. Creating this class
		''' does not make ocx usable by itself; that only happens once AxHost calls
		''' AttachInterfaces.
		''' </summary>
		Public Sub New()
			MyBase.New("ace575fd-1fcf-4074-9401-ebab990fa9de")
		End Sub
		''' <summary>
		''' These events use plain EventHandler and carry only System.EventArgs. Raising one when no
		''' handler is attached does nothing, because VB's RaiseEvent skips an empty event.
		''' </summary>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnConnecting As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnConnected As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnLoginComplete As System.EventHandler
		''' <summary>
		''' Events declared with a custom delegate type receive a matching IMsTscAxEvents_*Event
		''' argument object, as the parameter types of the Raise methods below show.
		''' </summary>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnDisconnected As IMsTscAxEvents_OnDisconnectedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnEnterFullScreenMode As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnLeaveFullScreenMode As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnChannelReceivedData As IMsTscAxEvents_OnChannelReceivedDataEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRequestGoFullScreen As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRequestLeaveFullScreen As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnFatalError As IMsTscAxEvents_OnFatalErrorEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnWarning As IMsTscAxEvents_OnWarningEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRemoteDesktopSizeChange As IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnIdleTimeoutNotification As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRequestContainerMinimize As System.EventHandler
		''' <summary>
		''' This member and the next two are public delegate fields rather than events. Any code can
		''' therefore assign one with "=", which replaces every handler set earlier, or combine
		''' handlers with Delegate.Combine. The Raise function for each field reads it directly.
		''' </summary>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public OnConfirmCloseEvent As IMsTscAxEvents_OnConfirmCloseEventHandler
		''' <summary>
		''' Read by RaiseOnReceivedTSPublicKey. With no delegate assigned, that function answers
		''' False.
		''' </summary>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public OnReceivedTSPublicKeyEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
		''' <summary>
		''' Read by RaiseOnAutoReconnecting. With no delegate assigned, that function returns
		''' autoReconnectContinueAutomatic.
		''' </summary>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public OnAutoReconnectingEvent As IMsTscAxEvents_OnAutoReconnectingEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnAuthenticationWarningDisplayed As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnAuthenticationWarningDismissed As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRemoteProgramResult As IMsTscAxEvents_OnRemoteProgramResultEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRemoteProgramDisplayed As IMsTscAxEvents_OnRemoteProgramDisplayedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnRemoteWindowDisplayed As IMsTscAxEvents_OnRemoteWindowDisplayedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnLogonError As IMsTscAxEvents_OnLogonErrorEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnFocusReleased As IMsTscAxEvents_OnFocusReleasedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnUserNameAcquired As IMsTscAxEvents_OnUserNameAcquiredEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnMouseInputModeChanged As IMsTscAxEvents_OnMouseInputModeChangedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnServiceMessageReceived As IMsTscAxEvents_OnServiceMessageReceivedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnConnectionBarPullDown As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnNetworkStatusChanged As IMsTscAxEvents_OnNetworkStatusChangedEventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnDevicesButtonPressed As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnAutoReconnected As System.EventHandler
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> Public Event OnAutoReconnecting2 As IMsTscAxEvents_OnAutoReconnecting2EventHandler
		''' <summary>
		''' Every property and method in this class follows the same guard. If ocx is Nothing, it
		''' throws InvalidActiveXStateException naming the member and its access kind, so the caller
		''' gets a named error rather than a NullReferenceException. The DispId values mirror the
		''' COM interface's dispatch IDs. Hidden serialization keeps the designer from writing the
		''' property into generated code, where a read before the control exists would throw.
		''' </summary>
		<DispId(1), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property Server() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				' Returns whatever the COM object reports. No conversion or caching happens here,
				' so each read goes through to the control.
				Return ocx.Server
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				' The string is passed unchanged; any validation of the server value happens
				' inside the COM object.
				ocx.Server = Value
			End Set
		End Property
		<DispId(2), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property Domain() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Domain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.Domain
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Domain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.Domain = Value
			End Set
		End Property
		<DispId(3), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property UserName() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.UserName
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.UserName = Value
			End Set
		End Property
		<DispId(4), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property DisconnectedText() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DisconnectedText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.DisconnectedText
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DisconnectedText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.DisconnectedText = Value
			End Set
		End Property
		<DispId(5), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property ConnectingText() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectingText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.ConnectingText
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectingText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.ConnectingText = Value
			End Set
		End Property
		''' <summary>
		''' Read-only, so there is no setter to guard. The Short comes straight from the COM
		''' property and is not interpreted here.
		''' </summary>
		<DispId(6), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property Connected() As Short
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Connected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.Connected
			End Get
		End Property
		''' <summary>
		''' No range check is made on the width, or on the height below; the Integer goes straight
		''' to the COM object, which decides whether to accept it or raise an error.
		''' </summary>
		<DispId(12), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property DesktopWidth() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.DesktopWidth
			End Get
			Set(ByVal Value As Integer)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.DesktopWidth = Value
			End Set
		End Property
		<DispId(13), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property DesktopHeight() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.DesktopHeight
			End Get
			Set(ByVal Value As Integer)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.DesktopHeight = Value
			End Set
		End Property
		''' <summary>
		''' Both accessors pass the Integer through unchanged; this wrapper assigns no meaning to
		''' particular values.
		''' </summary>
		<DispId(16), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property StartConnected() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("StartConnected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.StartConnected
			End Get
			Set(ByVal Value As Integer)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("StartConnected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.StartConnected = Value
			End Set
		End Property
		''' <summary>
		''' This and VerticalScrollBarVisible are read-only Integer pass-throughs. They can be read
		''' only while ocx is set.
		''' </summary>
		<DispId(17), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property HorizontalScrollBarVisible() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("HorizontalScrollBarVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.HorizontalScrollBarVisible
			End Get
		End Property
		<DispId(18), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property VerticalScrollBarVisible() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("VerticalScrollBarVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.VerticalScrollBarVisible
			End Get
		End Property
		''' <summary>
		''' Write-only, with no getter, so reading the title back through this wrapper is not
		''' possible. Browsable(False) also hides it from the Properties window.
		''' </summary>
		<DispId(19), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable WriteOnly Property FullScreenTitle() As String
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreenTitle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.FullScreenTitle = Value
			End Set
		End Property
		''' <summary>
		''' Read-only pass-through. The Integer is returned exactly as the COM object gives it.
		''' </summary>
		<DispId(20), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property CipherStrength() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("CipherStrength", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.CipherStrength
			End Get
		End Property
		''' <summary>
		''' Returns the control's own version string, read through ocx on each call.
		''' </summary>
		<DispId(21), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property Version() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Version", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.Version
			End Get
		End Property
		<DispId(22), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property SecuredSettingsEnabled() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettingsEnabled", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.SecuredSettingsEnabled
			End Get
		End Property
		''' <summary>
		''' Returns the COM settings interface as ocx hands it out. Browsable(False) keeps it out of
		''' the Properties window, as for the other settings objects.
		''' </summary>
		<DispId(97), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property SecuredSettings() As MSTSCLib.IMsTscSecuredSettings
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettings", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.SecuredSettings
			End Get
		End Property
		''' <summary>
		''' AdvancedSettings, AdvancedSettings2, AdvancedSettings3 and AdvancedSettings4 each return
		''' a different interface type. Choose the property whose interface declares the member you
		''' need.
		''' </summary>
		<DispId(98), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property AdvancedSettings() As MSTSCLib.IMsTscAdvancedSettings
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.AdvancedSettings
			End Get
		End Property
		<DispId(99), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property Debugger() As MSTSCLib.IMsTscDebug
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Debugger", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.Debugger
			End Get
		End Property
		''' <summary>
		''' No range check on the colour depth; the Integer is passed to the COM object, which
		''' enforces what it accepts.
		''' </summary>
		<DispId(100), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property ColorDepth() As Integer
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ColorDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.ColorDepth
			End Get
			Set(ByVal Value As Integer)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ColorDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.ColorDepth = Value
			End Set
		End Property
		''' <summary>
		''' The property name and the interface name differ by one: AdvancedSettings2 returns
		''' IMsRdpClientAdvancedSettings, and the same shift applies to AdvancedSettings3 and
		''' AdvancedSettings4.
		''' </summary>
		<DispId(101), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property AdvancedSettings2() As MSTSCLib.IMsRdpClientAdvancedSettings
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings2", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.AdvancedSettings2
			End Get
		End Property
		<DispId(102), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property SecuredSettings2() As MSTSCLib.IMsRdpClientSecuredSettings
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettings2", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.SecuredSettings2
			End Get
		End Property
		''' <summary>
		''' Returns an MSTSCLib.ExtendedDisconnectReasonCode value directly from the COM object
		''' without mapping.
		''' </summary>
		<DispId(103), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable ReadOnly Property ExtendedDisconnectReason() As MSTSCLib.ExtendedDisconnectReasonCode
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ExtendedDisconnectReason", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.ExtendedDisconnectReason
			End Get
		End Property
		''' <summary>
		''' Both the getter and the setter forward to the COM property. Setting it does not raise
		''' any event here; the Raise methods below fire only when something outside this property
		''' calls them.
		''' </summary>
		<DispId(104), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property FullScreen() As Boolean
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreen", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.FullScreen
			End Get
			Set(ByVal Value As Boolean)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreen", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.FullScreen = Value
			End Set
		End Property
		''' <summary>
		''' Returns IMsRdpClientAdvancedSettings2, the same name shift noted for AdvancedSettings2.
		''' </summary>
		<DispId(200), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property AdvancedSettings3() As MSTSCLib.IMsRdpClientAdvancedSettings2
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings3", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.AdvancedSettings3
			End Get
		End Property
		''' <summary>
		''' Read and written through ocx like the other text properties, with no default kept
		''' locally.
		''' </summary>
		<DispId(201), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overridable Property ConnectedStatusText() As String
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectedStatusText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.ConnectedStatusText
			End Get
			Set(ByVal Value As String)
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectedStatusText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
				End If

				ocx.ConnectedStatusText = Value
			End Set
		End Property
		''' <summary>
		''' Returns IMsRdpClientAdvancedSettings3. This is the last of the four AdvancedSettings
		''' accessors this wrapper exposes.
		''' </summary>
		<DispId(300), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property AdvancedSettings4() As MSTSCLib.IMsRdpClientAdvancedSettings3
			Get
				If ocx Is Nothing Then
					Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings4", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
				End If

				Return ocx.AdvancedSettings4
			End Get
		End Property
		''' <summary>
		''' Passes the channel name and the option flags straight to the COM method. The meaning of
		''' each flag is defined by the control, not here.
		''' </summary>
		Public Overridable Sub SetVirtualChannelOptions(ByVal chanName As String, ByVal chanOptions As Integer)

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SetVirtualChannelOptions", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			ocx.SetVirtualChannelOptions(chanName, chanOptions)

		End Sub

		''' <summary>
		''' The value is returned by assigning it to the function name, the VB idiom. The guard
		''' makes the method throw rather than return 0 when ocx is Nothing.
		''' </summary>
		Public Overridable Function GetVirtualChannelOptions(ByVal chanName As String) As Integer

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("GetVirtualChannelOptions", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			GetVirtualChannelOptions = ocx.GetVirtualChannelOptions(chanName)

		End Function

		''' <summary>
		''' Returns the ControlCloseStatus that the COM object gives back. This wrapper does not act
		''' on it; the caller decides what to do with the status.
		''' </summary>
		Public Overridable Function RequestClose() As MSTSCLib.ControlCloseStatus

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("RequestClose", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			RequestClose = ocx.RequestClose()

		End Function

		''' <summary>
		''' Starts the connection through the COM object using whatever properties were set
		''' beforehand. Results arrive through the events above, and only if CreateSink has
		''' connected the sink.
		''' </summary>
		Public Overridable Sub Connect()

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Connect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			ocx.Connect()

		End Sub

		''' <summary>
		''' Forwards to the COM Disconnect. Any follow-up notification arrives through the event
		''' path, not as a return value.
		''' </summary>
		Public Overridable Sub Disconnect()

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Disconnect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			ocx.Disconnect()

		End Sub

		''' <summary>
		''' The single string is passed unchanged to the COM method; its format is set by the
		''' control.
		''' </summary>
		Public Overridable Sub CreateVirtualChannels(ByVal newVal As String)

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateVirtualChannels", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			ocx.CreateVirtualChannels(newVal)

		End Sub

		''' <summary>
		''' Sends the string on the named channel through ocx. Both arguments reach the COM method
		''' unaltered.
		''' </summary>
		Public Overridable Sub SendOnVirtualChannel(ByVal chanName As String, ByVal chanData As String)

			If ocx Is Nothing Then
				Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SendOnVirtualChannel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
			End If
			ocx.SendOnVirtualChannel(chanName, chanData)

		End Sub

		''' <summary>
		''' AxHost calls this to connect events. It relies on ocx being set already, because ocx is
		''' the connection source. Any exception is swallowed, so if creation fails the control
		''' still works but raises no events.
		''' </summary>
		Protected Overrides Sub CreateSink()
			Try
				' The multicaster receives Me, which gives it access to this class's Friend Raise
				' methods.
				eventMulticaster = New AxMsRdpClient3NotSafeForScriptingEventMulticaster(Me)
				' Registers the multicaster as the sink for IMsTscAxEvents on ocx. The cookie is
				' assigned only if the registration succeeds.
				cookie = New System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
			Catch
			End Try
		End Sub

		''' <summary>
		''' Undoes CreateSink. The empty Catch also covers a cookie that is Nothing because
		''' CreateSink failed; the NullReferenceException from Disconnect is discarded.
		''' </summary>
		Protected Overrides Sub DetachSink()
			Try
				' After this call no further callbacks reach the multicaster through this
				' connection.
				cookie.Disconnect()
			Catch
			End Try
		End Sub

		''' <summary>
		''' AxHost calls this once the COM object exists. It is the only place ocx is assigned.
		''' </summary>
		Protected Overrides Sub AttachInterfaces()

			Try
				' If the object does not support IMsRdpClient3, the cast throws and the exception
				' is swallowed. ocx then stays Nothing, and every member throws
				' InvalidActiveXStateException from then on.
				ocx = CType(Me.GetOcx(), MSTSCLib.IMsRdpClient3)
			Catch
			End Try

		End Sub

		''' <summary>
		''' Each Raise method is Friend, so only code in this assembly can fire the public events.
		''' The sender and argument objects are passed through unchanged.
		''' </summary>
		Friend Sub RaiseOnConnecting(ByVal e As Object, ByVal m As System.EventArgs)
			' When there are no subscribers, RaiseEvent does nothing and no exception occurs.
			RaiseEvent OnConnecting(e, m)
		End Sub
		Friend Sub RaiseOnConnected(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnConnected(e, m)
		End Sub
		Friend Sub RaiseOnLoginComplete(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnLoginComplete(e, m)
		End Sub
		''' <summary>
		''' The typed argument object is forwarded as received, so handlers read its fields
		''' directly.
		''' </summary>
		Friend Sub RaiseOnDisconnected(ByVal e As Object, ByVal m As IMsTscAxEvents_OnDisconnectedEvent)
			RaiseEvent OnDisconnected(e, m)
		End Sub
		Friend Sub RaiseOnEnterFullScreenMode(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnEnterFullScreenMode(e, m)
		End Sub
		Friend Sub RaiseOnLeaveFullScreenMode(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnLeaveFullScreenMode(e, m)
		End Sub
		Friend Sub RaiseOnChannelReceivedData(ByVal e As Object, ByVal m As IMsTscAxEvents_OnChannelReceivedDataEvent)
			RaiseEvent OnChannelReceivedData(e, m)
		End Sub
		Friend Sub RaiseOnRequestGoFullScreen(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnRequestGoFullScreen(e, m)
		End Sub
		Friend Sub RaiseOnRequestLeaveFullScreen(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnRequestLeaveFullScreen(e, m)
		End Sub
		''' <summary>
		''' Forwards the typed error argument to OnFatalError subscribers. Nothing here stops or
		''' alters the connection.
		''' </summary>
		Friend Sub RaiseOnFatalError(ByVal e As Object, ByVal m As IMsTscAxEvents_OnFatalErrorEvent)
			RaiseEvent OnFatalError(e, m)
		End Sub
		Friend Sub RaiseOnWarning(ByVal e As Object, ByVal m As IMsTscAxEvents_OnWarningEvent)
			RaiseEvent OnWarning(e, m)
		End Sub
		Friend Sub RaiseOnRemoteDesktopSizeChange(ByVal e As Object, ByVal m As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
			RaiseEvent OnRemoteDesktopSizeChange(e, m)
		End Sub
		Friend Sub RaiseOnIdleTimeoutNotification(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnIdleTimeoutNotification(e, m)
		End Sub
		Friend Sub RaiseOnRequestContainerMinimize(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnRequestContainerMinimize(e, m)
		End Sub
		Friend Function RaiseOnConfirmClose(ByVal e As Object, ByVal m As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
			' Returns False when no handler is attached, because AndAlso skips the Invoke on a
			' Nothing delegate. OnConfirmCloseEvent is the public delegate field of the handler,
			' since VB cannot declare an event that returns a value. If several are combined, the
			' multicast Invoke returns only the last handler's result, so earlier handlers cannot
			' decide the answer.
			Return OnConfirmCloseEvent IsNot Nothing AndAlso OnConfirmCloseEvent.Invoke(e, m)
		End Function
		''' <summary>
		''' Uses the same short-circuit as RaiseOnConfirmClose. With no delegate assigned, the
		''' answer is False, because the Invoke is never reached.
		''' </summary>
		Friend Function RaiseOnReceivedTSPublicKey(ByVal e As Object, ByVal m As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
			Return OnReceivedTSPublicKeyEvent IsNot Nothing AndAlso OnReceivedTSPublicKeyEvent.Invoke(e, m)
		End Function
		''' <summary>
		''' Unlike the two Boolean raisers, this one has a non-False fallback. If a handler is
		''' assigned, the handler's return value is used instead.
		''' </summary>
		Friend Function RaiseOnAutoReconnecting(ByVal e As Object, ByVal m As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
			If OnAutoReconnectingEvent IsNot Nothing Then
				Return OnAutoReconnectingEvent.Invoke(e, m)
			End If
			' This enum value is returned only when OnAutoReconnectingEvent is Nothing.
			Return MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic
		End Function
		''' <summary>
		''' The remaining Raise methods are void wrappers around RaiseEvent. Subscribers return
		''' nothing, so the caller gets no answer back.
		''' </summary>
		Friend Sub RaiseOnAuthenticationWarningDisplayed(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnAuthenticationWarningDisplayed(e, m)
		End Sub
		Friend Sub RaiseOnAuthenticationWarningDismissed(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnAuthenticationWarningDismissed(e, m)
		End Sub
		Friend Sub RaiseOnRemoteProgramResult(ByVal e As Object, ByVal m As IMsTscAxEvents_OnRemoteProgramResultEvent)
			RaiseEvent OnRemoteProgramResult(e, m)
		End Sub
		Friend Sub RaiseOnRemoteProgramDisplayed(ByVal e As Object, ByVal m As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
			RaiseEvent OnRemoteProgramDisplayed(e, m)
		End Sub
		Friend Sub RaiseOnRemoteWindowDisplayed(ByVal e As Object, ByVal m As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
			RaiseEvent OnRemoteWindowDisplayed(e, m)
		End Sub
		Friend Sub RaiseOnLogonError(ByVal e As Object, ByVal m As IMsTscAxEvents_OnLogonErrorEvent)
			RaiseEvent OnLogonError(e, m)
		End Sub
		Friend Sub RaiseOnFocusReleased(ByVal e As Object, ByVal m As IMsTscAxEvents_OnFocusReleasedEvent)
			RaiseEvent OnFocusReleased(e, m)
		End Sub
		Friend Sub RaiseOnUserNameAcquired(ByVal e As Object, ByVal m As IMsTscAxEvents_OnUserNameAcquiredEvent)
			RaiseEvent OnUserNameAcquired(e, m)
		End Sub
		Friend Sub RaiseOnMouseInputModeChanged(ByVal e As Object, ByVal m As IMsTscAxEvents_OnMouseInputModeChangedEvent)
			RaiseEvent OnMouseInputModeChanged(e, m)
		End Sub
		Friend Sub RaiseOnServiceMessageReceived(ByVal e As Object, ByVal m As IMsTscAxEvents_OnServiceMessageReceivedEvent)
			RaiseEvent OnServiceMessageReceived(e, m)
		End Sub
		Friend Sub RaiseOnConnectionBarPullDown(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnConnectionBarPullDown(e, m)
		End Sub
		Friend Sub RaiseOnNetworkStatusChanged(ByVal e As Object, ByVal m As IMsTscAxEvents_OnNetworkStatusChangedEvent)
			RaiseEvent OnNetworkStatusChanged(e, m)
		End Sub
		Friend Sub RaiseOnDevicesButtonPressed(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnDevicesButtonPressed(e, m)
		End Sub
		Friend Sub RaiseOnAutoReconnected(ByVal e As Object, ByVal m As System.EventArgs)
			RaiseEvent OnAutoReconnected(e, m)
		End Sub
		''' <summary>
		''' Unlike RaiseOnAutoReconnecting, this is a normal event with no return value. Any reply a
		''' handler gives must go through its argument object.
		''' </summary>
		Friend Sub RaiseOnAutoReconnecting2(ByVal e As Object, ByVal m As IMsTscAxEvents_OnAutoReconnecting2Event)
			RaiseEvent OnAutoReconnecting2(e, m)
		End Sub

	End Class
End Namespace
