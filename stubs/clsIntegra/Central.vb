' Stand-in for the central server's client library (clsIntegra), which can't be had here.
' The central's data lives in the folder that the environment variable INTEGRA_CENTRAL names;
' with the variable unset or a file missing, every call throws, as an unreachable server would.
Friend Module Central

    Public Function Carpeta() As String
        Dim ruta As String = Environment.GetEnvironmentVariable("INTEGRA_CENTRAL")
        If String.IsNullOrEmpty(ruta) Then
            Throw New IOException("INTEGRA_CENTRAL no indica la carpeta del servidor central")
        End If
        Return ruta
    End Function

    ' The fields of each non-blank line of a data file, separated by ";".
    Public Function Filas(archivo As String) As List(Of String())
        Dim resultado As New List(Of String())
        For Each linea In File.ReadAllLines(Path.Combine(Carpeta(), archivo))
            If linea.Trim <> "" Then resultado.Add(linea.Split(";"c))
        Next
        Return resultado
    End Function

End Module

' A clinic of the central: consultorios.txt holds one a line, id;region;comuna;nombre.
Public Class Consultorio
    Public Property Id As String
    Public Property Region As String
    Public Property Comuna As String
    Public Property consultorio As String

    Public Function getConsultorio() As List(Of Consultorio)
        Return Central.Filas("consultorios.txt").Select(Function(campos) New Consultorio With {.Id = campos(0), .Region = campos(1), .Comuna = campos(2), .consultorio = campos(3)}).ToList()
    End Function
End Class

' A user of the central: usuarios.txt holds one a line, id;nombre;rut;contraseña.
Public Class Persona
    Public Property Id As String
    Public Property Nombre As String
    Public Property Usuarios As String
    Public Property Password As String

    Public Function getUsuario() As List(Of Persona)
        Return Central.Filas("usuarios.txt").Select(Function(campos) New Persona With {.Id = campos(0), .Nombre = campos(1), .Usuarios = campos(2), .Password = campos(3)}).ToList()
    End Function
End Class
