Namespace MSTSCLib

''' <summary>
''' The event interface of the control. It is a pure dispatch interface: the control calls the
''' sink through IDispatch by these DispIds, so each must equal the number the control publishes.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch), System.Runtime.InteropServices.TypeLibType(CType(&H1000, System.Int16)), System.Runtime.InteropServices.Guid("336D5562-EFA8-482E-8CB3-C5C0FC7A7DB6")> Public Interface IMsTscAxEvents
	''' <summary>
	''' Events without parameters carry no data. The others receive their values by position, so
	''' each parameter list must keep the order and types the control sends.
	''' </summary>
	<System.Runtime.InteropServices.DispId(1)> Sub OnConnecting()
	<System.Runtime.InteropServices.DispId(2)> Sub OnConnected()
	<System.Runtime.InteropServices.DispId(3)> Sub OnLoginComplete()
	''' <summary>
	''' discReason arrives as a plain Integer; no codes for it are named in this file.
	''' </summary>
	<System.Runtime.InteropServices.DispId(4)> Sub OnDisconnected(ByVal discReason As Integer)
	<System.Runtime.InteropServices.DispId(5)> Sub OnEnterFullScreenMode()
	<System.Runtime.InteropServices.DispId(6)> Sub OnLeaveFullScreenMode()
	''' <summary>
	''' Both the channel name and the data arrive as BSTRs and are marshalled to String, so channel
	''' data reaches .NET as text.
	''' </summary>
	<System.Runtime.InteropServices.DispId(7)> Sub OnChannelReceivedData(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal chanName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal data As String)
	<System.Runtime.InteropServices.DispId(8)> Sub OnRequestGoFullScreen()
	<System.Runtime.InteropServices.DispId(9)> Sub OnRequestLeaveFullScreen()
	<System.Runtime.InteropServices.DispId(10)> Sub OnFatalError(ByVal errorCode As Integer)
	<System.Runtime.InteropServices.DispId(11)> Sub OnWarning(ByVal warningCode As Integer)
	''' <summary>
	''' Width comes first and height second, both as Integer.
	''' </summary>
	<System.Runtime.InteropServices.DispId(12)> Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer)
	<System.Runtime.InteropServices.DispId(13)> Sub OnIdleTimeoutNotification()
	<System.Runtime.InteropServices.DispId(14)> Sub OnRequestContainerMinimize()
	''' <summary>
	''' The three functions hand their result back to the control as the [out, retval] argument.
	''' </summary>
	<System.Runtime.InteropServices.DispId(15)> Function OnConfirmClose() As Boolean
	''' <summary>
	''' The key arrives as a BSTR. The Boolean result is returned to the control as the summary
	''' above describes.
	''' </summary>
	<System.Runtime.InteropServices.DispId(16)> Function OnReceivedTSPublicKey(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal publicKey As String) As Boolean
	''' <summary>
	''' The answer must be an AutoReconnectContinueState value. The wrappers answer
	''' autoReconnectContinueAutomatic (0) when no handler is assigned. attemptCount comes after the
	''' disconnect reason.
	''' </summary>
	<System.Runtime.InteropServices.DispId(17)> Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As AutoReconnectContinueState
	<System.Runtime.InteropServices.DispId(18)> Sub OnAuthenticationWarningDisplayed()
	<System.Runtime.InteropServices.DispId(19)> Sub OnAuthenticationWarningDismissed()
	<System.Runtime.InteropServices.DispId(20)> Sub OnRemoteProgramResult(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal bstrRemoteProgram As String, ByVal lError As RemoteProgramResult, ByVal vbIsExecutable As Boolean)
	<System.Runtime.InteropServices.DispId(21)> Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger)
	''' <summary>
	''' DispId 29 is declared between 21 and 22; declaration order has no effect on dispatch, only
	''' the number does. The window handle arrives ByRef as a _RemotableHandle under the wireHWND
	''' alias, not as an IntPtr.
	''' </summary>
	<System.Runtime.InteropServices.DispId(29)> Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, <System.Runtime.InteropServices.ComAliasName("MSTSCLib.wireHWND")> ByRef hwnd As _RemotableHandle, ByVal windowAttribute As RemoteWindowDisplayedAttribute)
	''' <summary>
	''' No member here uses DispId 25, 27 or 31.
	''' </summary>
	<System.Runtime.InteropServices.DispId(22)> Sub OnLogonError(ByVal lError As Integer)
	<System.Runtime.InteropServices.DispId(23)> Sub OnFocusReleased(ByVal iDirection As Integer)
	<System.Runtime.InteropServices.DispId(24)> Sub OnUserNameAcquired(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal bstrUserName As String)
	''' <summary>
	''' A single Boolean tells whether the new mouse mode is relative.
	''' </summary>
	<System.Runtime.InteropServices.DispId(26)> Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean)
	<System.Runtime.InteropServices.DispId(28)> Sub OnServiceMessageReceived(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal serviceMessage As String)
	<System.Runtime.InteropServices.DispId(30)> Sub OnConnectionBarPullDown()
	''' <summary>
	''' The three values arrive in the order quality level, bandwidth, round-trip time; qualityLevel
	''' is unsigned and the other two are signed.
	''' </summary>
	<System.Runtime.InteropServices.DispId(32)> Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer)
	''' <summary>
	''' DispId 35 is declared before 33 and 34, which again does not matter. The same number 35 is
	''' also used by SetVirtualChannelOptions on IMsRdpClient, which is allowed because each
	''' interface has its own DispId space.
	''' </summary>
	<System.Runtime.InteropServices.DispId(35)> Sub OnDevicesButtonPressed()
	<System.Runtime.InteropServices.DispId(33)> Sub OnAutoReconnected()
	''' <summary>
	''' This is a Sub, unlike OnAutoReconnecting, so its handlers cannot answer the control. It adds
	''' networkAvailable and maxAttemptCount to the reason and attempt count.
	''' </summary>
	<System.Runtime.InteropServices.DispId(34)> Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer)
End Interface

''' <summary>
''' The base of IMsTscAx. It adds no members of its own to IDispatch.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("327BB5CD-834E-4400-AEF2-B30E15E5D682")> Public Interface IMsTscAx_Redist
End Interface

''' <summary>
''' Each client interface below declares only its own members; the ones it inherits are reached
''' through the interface that declares them.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("92B4A539-7115-4B7C-A5A9-E5D9EFC2780A")> Public Interface IMsRdpClient
	Inherits IMsTscAx
	''' <summary>
	''' ColorDepth is read and written as a plain Integer with no range declared here.
	''' </summary>
	<System.Runtime.InteropServices.DispId(100)> Property ColorDepth() As Integer
	''' <summary>
	''' Each AdvancedSettingsN property returns the settings interface one step older than its
	''' number suggests. AdvancedSettings2 returns IMsRdpClientAdvancedSettings, AdvancedSettings3
	''' returns IMsRdpClientAdvancedSettings2, and AdvancedSettings4 returns
	''' IMsRdpClientAdvancedSettings3.
	''' </summary>
	<System.Runtime.InteropServices.DispId(101)> ReadOnly Property AdvancedSettings2() As IMsRdpClientAdvancedSettings
	<System.Runtime.InteropServices.DispId(102)> ReadOnly Property SecuredSettings2() As IMsRdpClientSecuredSettings
	<System.Runtime.InteropServices.DispId(103)> ReadOnly Property ExtendedDisconnectReason() As ExtendedDisconnectReasonCode
	<System.Runtime.InteropServices.DispId(104)> Property FullScreen() As Boolean
	''' <summary>
	''' The channel name is the key for both SetVirtualChannelOptions and GetVirtualChannelOptions.
	''' chanOptions is an Integer whose bits have no names here.
	''' </summary>
	<System.Runtime.InteropServices.DispId(35)> Sub SetVirtualChannelOptions(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal chanName As String, ByVal chanOptions As Integer)
	<System.Runtime.InteropServices.DispId(36)> Function GetVirtualChannelOptions(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal chanName As String) As Integer
	''' <summary>
	''' The control's answer comes back as ControlCloseStatus. Only controlCloseCanProceed (0) has a
	''' name, so any other answer shows up as an unnamed number.
	''' </summary>
	<System.Runtime.InteropServices.DispId(37)> Function RequestClose() As ControlCloseStatus
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("E7E17DC4-3B71-4BA7-A8E6-281FFADCA28F")> Public Interface IMsRdpClient2
	Inherits IMsRdpClient
	<System.Runtime.InteropServices.DispId(200)> ReadOnly Property AdvancedSettings3() As IMsRdpClientAdvancedSettings2
	''' <summary>
	''' The status text is marshalled as a BSTR whether it is read or written.
	''' </summary>
	<System.Runtime.InteropServices.DispId(201)> Property ConnectedStatusText() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("91B7CBC5-A72E-4FA0-9300-D647D7E897FF")> Public Interface IMsRdpClient3
	Inherits IMsRdpClient2
	''' <summary>
	''' Each client interface adds its members at a new hundred: 100s for IMsRdpClient, 200s for
	''' IMsRdpClient2, 300 here.
	''' </summary>
	<System.Runtime.InteropServices.DispId(300)> ReadOnly Property AdvancedSettings4() As IMsRdpClientAdvancedSettings3
End Interface

''' <summary>
''' The settings interfaces are only handed on by the wrappers, so none of their members is
''' declared here.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("C9D65442-A0F9-45B2-8F73-D61D2DB8CBB6")> Public Interface IMsTscSecuredSettings
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("809945CC-4B3B-4A92-A6B0-DBF9B5F2EF2D")> Public Interface IMsTscAdvancedSettings
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("209D0EB9-6254-47B1-9033-A98DAE55BB27")> Public Interface IMsTscDebug
End Interface

''' <summary>
''' The advanced settings interfaces form a chain in which each inherits the one before, down to
''' IMsTscAdvancedSettings. A reference typed as IMsRdpClientAdvancedSettings3 can therefore be
''' assigned to any earlier type in the chain.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("3C65B4AB-12B3-465B-ACD4-B8DAD3BFF9E2")> Public Interface IMsRdpClientAdvancedSettings
	Inherits IMsTscAdvancedSettings
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("9AC42117-2B76-4320-AA44-0E616AB8437B")> Public Interface IMsRdpClientAdvancedSettings2
	Inherits IMsRdpClientAdvancedSettings
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("19CD856B-C542-4C53-ACEE-F127E3BE1A59")> Public Interface IMsRdpClientAdvancedSettings3
	Inherits IMsRdpClientAdvancedSettings2
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("720298C0-A099-46F5-9F82-96921BAE4701")> Public Interface IMsRdpClientTransportSettings
End Interface

''' <summary>
''' Unlike the other interfaces, this one is declared IUnknown-based. It is reached only by
''' QueryInterface for its GUID, never through IDispatch.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("C1E6743A-41C1-4A74-832A-0DD06C1C7A0E")> Public Interface IMsTscNonScriptable
End Interface

''' <summary>
''' The values below are passed through from the control; only the zero value of each, and the
''' continue states a handler answers with, are named here.
''' </summary>
Public Enum ControlCloseStatus
	''' <summary>
	''' A VB enum holds any Integer, so close statuses without a name still convert and compare
	''' without error.
	''' </summary>
	controlCloseCanProceed = 0
End Enum

''' <summary>
''' The number is what a reconnect handler returns to the control. 0 is also the value the wrappers
''' return when no handler is attached.
''' </summary>
Public Enum AutoReconnectContinueState
	autoReconnectContinueAutomatic = 0
	autoReconnectContinueStop = 1
	autoReconnectContinueManual = 2
End Enum

Public Enum RemoteProgramResult
	remoteAppResultOk = 0
End Enum

Public Enum RemoteWindowDisplayedAttribute
	remoteAppWindowNone = 0
End Enum

Public Enum ExtendedDisconnectReasonCode
	exDiscReasonNoInfo = 0
End Enum

''' <summary>
''' The wire form of a window handle: a context flag, then the handle itself (the union of the
''' in-process and remote forms, both 32 bits).
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=4)> Public Structure _RemotableHandle
	''' <summary>
	''' Sequential layout with Pack 4 and two 4-byte Integers gives an 8-byte structure, with
	''' fContext at offset 0, u at offset 4, and no padding.
	''' </summary>
	Public fContext As Integer
	Public u As Integer
End Structure
End Namespace
