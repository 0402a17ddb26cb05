' Declares two COM interfaces of the Remote Desktop client control that the runtime binds through
' vtable slots. Through them, .NET code can set or read connection credentials, reset the
' password, signal device changes and send keystrokes, and, through the second interface, get and
' set the parent window for the control's UI. Neither interface has a managed body; each call goes
' straight to the native COM object the caller has cast to the interface.
' IMsRdpClientNonScriptable2 extends IMsRdpClientNonScriptable and repeats its members in the same
' order before adding the window-handle pair, so the two declarations must be kept in step.
Namespace MSTSCLib

''' <summary>
''' With ComImport and InterfaceIsIUnknown, calls go through vtable slots taken in declaration
''' order, so reordering, inserting or removing a member here sends every later call to a different
''' native method; the DispIdAttribute values play no part in that binding.
''' </summary>
<Global.System.Runtime.InteropServices.ComImport()> _
<Global.System.Runtime.InteropServices.GuidAttribute("2F079C4C-87B2-4AFD-97AB-20CDB43038AE")> _
<Global.System.Runtime.InteropServices.InterfaceTypeAttribute(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IMsRdpClientNonScriptable
    Inherits MSTSCLib.IMsTscNonScriptable
#Region "IMsRdpClientNonScriptable Members"

    ''' <summary>
    ''' Write-only, with a setter but no getter, so a password given here cannot be read back
    ''' through this interface. It is marshaled as a BSTR, like the other string properties.
    ''' </summary>
    <Global.System.Runtime.InteropServices.DispIdAttribute(1)> _
    WriteOnly Property ClearTextPassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(2)> _
    Property PortablePassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(3)> _
    Property PortableSalt() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(4)> _
    Property BinaryPassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(5)> _
    Property BinarySalt() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' InternalCall marks the method as having no managed body; the runtime forwards the call to
    ''' the COM object.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Sub ResetPassword()

    ''' <summary>
    ''' ComAliasName only records the native type names; the values cross as the declared 32-bit
    ''' UInteger and Integer.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Sub NotifyRedirectDeviceChange(<Global.System.Runtime.InteropServices.In()><Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.UINT_PTR")> ByVal wParam As UInteger, <Global.System.Runtime.InteropServices.In()><Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.LONG_PTR")> ByVal lParam As Integer)

    ''' <summary>
    ''' Both key arguments are ByRef, so the native side receives the address of the caller's
    ''' variable rather than a copy, with numKeys passed alongside as a count.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Sub SendKeys(<Global.System.Runtime.InteropServices.In()> ByVal numKeys As Integer, <Global.System.Runtime.InteropServices.In()> ByRef pbArrayKeyUp As Boolean, <Global.System.Runtime.InteropServices.In()> ByRef plKeyData As Integer)

#End Region

End Interface
''' <summary>
''' ComConversionLoss flags that some native signature details could not be expressed exactly in the
''' managed declarations below.
''' </summary>
<Global.System.Runtime.InteropServices.ComImport()> _
<Global.System.Runtime.InteropServices.ComConversionLoss()> _
<Global.System.Runtime.InteropServices.GuidAttribute("17A5E535-4072-4FA4-AF32-C8D0D47345E9")> _
<Global.System.Runtime.InteropServices.InterfaceTypeAttribute(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface IMsRdpClientNonScriptable2
    Inherits MSTSCLib.IMsRdpClientNonScriptable
#Region "IMsRdpClientNonScriptable2 Members"

    ''' <summary>
    ''' These Shadows members repeat the base interface's declarations with the same DispIds and
    ''' order, because an imported COM interface lays out its slots only from its own declared
    ''' members; dropping them would shift set_UIParentWindowHandle and get_UIParentWindowHandle
    ''' into the wrong slots.
    ''' </summary>
    <Global.System.Runtime.InteropServices.DispIdAttribute(1)> _
    Shadows WriteOnly Property ClearTextPassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(2)> _
    Shadows Property PortablePassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(3)> _
    Shadows Property PortableSalt() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(4)> _
    Shadows Property BinaryPassword() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(5)> _
    Shadows Property BinarySalt() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Shadows Sub ResetPassword()

    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Shadows Sub NotifyRedirectDeviceChange(<Global.System.Runtime.InteropServices.In()><Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.UINT_PTR")> ByVal wParam As UInteger, <Global.System.Runtime.InteropServices.In()><Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.LONG_PTR")> ByVal lParam As Integer)

    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Shadows Sub SendKeys(<Global.System.Runtime.InteropServices.In()> ByVal numKeys As Integer, <Global.System.Runtime.InteropServices.In()> ByRef pbArrayKeyUp As Boolean, <Global.System.Runtime.InteropServices.In()> ByRef plKeyData As Integer)

    ''' <summary>
    ''' Declared as an explicit set_/get_ pair rather than a property. The setter takes the handle
    ''' ByRef as a _RemotableHandle structure while the getter returns a plain IntPtr, so a value
    ''' read here cannot be handed back to the setter as is.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Sub set_UIParentWindowHandle(<Global.System.Runtime.InteropServices.In(), Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.wireHWND")> ByRef phwndUIParentWindowHandle As _RemotableHandle)

    <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.InternalCall)> _
    Function get_UIParentWindowHandle() As <Global.System.Runtime.InteropServices.ComAliasNameAttribute("MSTSCLib.wireHWND")> IntPtr

#End Region

End Interface
End Namespace
