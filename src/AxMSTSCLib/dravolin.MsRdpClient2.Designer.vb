Namespace AxMSTSCLib
Partial Class AxMsRdpClient2
    Inherits System.Windows.Forms.AxHost

End Class
End Namespace
