' Stand-in for the central server's client library (clsIntegra), which can't be had here.
' Sincron stores what it receives under examenes\ in the folder that INTEGRA_CENTRAL names.
Public Class Examen
    Public Property IdExamen As String
    Public Property Consultorio As Long
    Public Property Fecha As Date
    Public Property Rut As String
    Public Property Nombres As String
    Public Property ApellidoPaterno As String
    Public Property ApellidoMaterno As String
    Public Property Edad As Decimal
    Public Property Telefono As String
    Public Property TiempoDiabete As Decimal
    Public Property Insulina As Boolean
    Public Property Hba1c As String
    Public Property Antecedente As String
    Public Property Fondo As String
    Public Property Correo As String
    Public Property Tecnologo As String
    Public Property FechaTecnologo As Date
    Public Property ObservacionTecnologo As String
End Class

Public Class ImgExamen
    Public Property IdImagen As String
    Public Property Imagen As Byte()
End Class

Public Class Diagnostico

    ' Writes the exam's fields, one "name=value" a line, to examenes\<IdExamen>.txt and each image
    ' to examenes\<IdImagen>.jpg; False when they could not be stored.
    Public Function Sincron(examen As Examen, imagenes As List(Of ImgExamen)) As Boolean
        Try
            Dim carpeta As String = Path.Combine(Central.Carpeta(), "examenes")
            Directory.CreateDirectory(carpeta)
            Dim campos As New List(Of String)
            For Each propiedad In GetType(Examen).GetProperties()
                campos.Add(propiedad.Name & "=" & Convert.ToString(propiedad.GetValue(examen)))
            Next
            File.WriteAllLines(Path.Combine(carpeta, examen.IdExamen & ".txt"), campos)
            For Each imagen In imagenes
                File.WriteAllBytes(Path.Combine(carpeta, imagen.IdImagen & ".jpg"), imagen.Imagen)
            Next
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Return False
        End Try
    End Function

End Class
