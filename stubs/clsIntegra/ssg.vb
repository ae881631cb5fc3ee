' Stand-in for the central server's client library (clsIntegra), which can't be had here.
' The setting that DesEncriptar decodes is the program hiding its own strings: no decoder is written.
Public Class ssg

    Public Shared Function DesEncriptar(texto As String) As String
        Throw New NotSupportedException("ssg.DesEncriptar: el texto oculto del programa no se descifra en este reemplazo.")
    End Function

End Class
