' Declares a dual COM interface for launch and display settings of the Remote Desktop client
' control: start program, working directory, full screen, keyboard hook mode and audio redirection
' mode.
Namespace MSTSCLib

''' <summary>
''' As a dual interface it is reachable by DispId through IDispatch and by vtable slot in
''' declaration order, so both must match the native interface.
''' </summary>
<Global.System.Runtime.InteropServices.ComImport()> _
<Global.System.Runtime.InteropServices.Guid("605BEFCF-39C1-45CC-A811-068FB7BE346D")> _
<Global.System.Runtime.InteropServices.TypeLibTypeAttribute(Global.System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or Global.System.Runtime.InteropServices.TypeLibTypeFlags.FDual)> _
Public Interface IMsRdpClientSecuredSettings
    Inherits MSTSCLib.IMsTscSecuredSettings

#Region "IMsRdpClientSecuredSettings Members"

    <Global.System.Runtime.InteropServices.DispIdAttribute(1)> _
    Property StartProgram() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(2)> _
    Property WorkDir() As <Global.System.Runtime.InteropServices.MarshalAs(Global.System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <Global.System.Runtime.InteropServices.DispIdAttribute(3)> _
    Property FullScreen() As Integer

    <Global.System.Runtime.InteropServices.DispIdAttribute(4)> _
    Property KeyboardHookMode() As Integer

    <Global.System.Runtime.InteropServices.DispIdAttribute(5)> _
    Property AudioRedirectionMode() As Integer

#End Region
End Interface

End Namespace
