' Stand-in for the obfuscator's runtime that b/LicenseChecker.vb and the wrappers call; the real
' one cannot be had. It decodes nothing and holds no text of the program: ks does nothing,
' X142feSvI gives String.Empty and DUYH8x5fs gives False for every id.
Namespace a
    Friend Class rQaNHprkex51c98kjs
        Friend Shared Sub ks()
        End Sub
    End Class
End Namespace

Namespace RJT0lJh8SQ1sj7nLa7
    Friend Class j
        Friend Shared Function X142feSvI(ByVal id As Integer) As String
            Return String.Empty
        End Function

        Friend Shared Function DUYH8x5fs(ByVal id As Integer) As Boolean
            Return False
        End Function
    End Class
End Namespace
