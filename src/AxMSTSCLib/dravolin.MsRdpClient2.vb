Imports System.Windows.Forms


Namespace AxMSTSCLib
Partial Public Class AxMsRdpClient2

End Class

End Namespace
