Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation

<TestFixture>
Public Class CapturadorTests

    Private capturador As Capturador.Capturador
    Private carpeta As String

    <SetUp>
    Public Sub Preparar()
        Reiniciar()
        ' The Capturador takes the logged-in clinic and technologist ids from these shared values;
        ' the drop test expects them back in the saved row as 3 and "10".
        consultorioid = "3"
        tecnologoid = "10"
        carpeta = NuevaCarpeta()
        capturador = New Capturador.Capturador
        ' Showing the form raises Load, so every test starts with the form already loaded and
        ' showing "Esperando".
        capturador.Show()
    End Sub

    <TearDown>
    Public Sub Terminar()
        ' Dispose, not Close: closing the Capturador ends the program.
        capturador.Hide()
        capturador.Dispose()
    End Sub

    <Test>
    Public Sub LoadedAfterALoginShowsTheUserAndClinicAtTheTopRight()
        ' A second instance is used so that its Load runs after the names below are set; the
        ' setup's form had already loaded without them.
        Dim otro As New Capturador.Capturador
        tecnologonombre = "Ana Perez"
        consultorionombre = "Centro de Salud Familiar Doctor Alejandro del Rio"
        otro.Show()
        ' The clinic name is expected shortened to its first 24 characters, "Centro de Salud
        ' Familiar", behind five spaces after the user's name.
        Assert.AreEqual("Usuario: Ana Perez     Consultorio: Centro de Salud Familiar", otro.lb_usuario.Text)
        Assert.AreEqual("Esperando", otro.lb_estatus.Text)
        ' The form is expected at the top right of the primary monitor: top edge at 0 and right
        ' edge at the screen width.
        Assert.AreEqual(0, otro.Top)
        Assert.AreEqual(SystemInformation.PrimaryMonitorSize.Width, otro.Right)
        otro.Hide()
        otro.Dispose()
    End Sub

    <Test>
    Public Sub DroppingAFolderSavesTheRecordItsImagesAndTheIni()
        ' b.png is written before a.png, and Thumbs.db is not an image; only two archive rows are
        ' expected, so the non-image file is left out.
        Imagen("b.png", 30)
        Imagen("a.png", 20)
        File.WriteAllText(Path.Combine(carpeta, "Thumbs.db"), "no es una imagen")
        ' The ini's 13 lines are in the order the Informacion fields are read at 279, with the
        ' eleventh line, "3", as the fondo value.
        File.WriteAllLines(Path.Combine(carpeta, "retidiag.ini"),
            {"12345678-9", "Juan", "Soto", "Rojas", "61", "555-1234", "12", "True", "7.5", "Catarata", "3", "juan@correo.cl", "Control"})
        Dim leidos As String() = Nothing
        Using usuario As New Usuario
            ' This step runs once the Informacion form is shown. It records what the form loaded
            ' from the ini, changes the name, and submits.
            usuario.Cuando(Of Informacion)(Sub(f)
                                               leidos = {f.in_rut.Text, f.in_nombres.Text, f.in_paterno.Text, f.in_materno.Text, f.in_edad.Text,
                                                   f.in_telefono.Text, f.in_añosdiabetes.Text, f.ck_usoinsulina.Checked.ToString, f.in_hba1c.Text,
                                                   f.in_antecedentes.Text, f.cb_fondo.Text, f.in_correo.Text, f.in_observaciones.Text}
                                               f.in_nombres.Text = "Juan Pablo"
                                               f.bo_procesar.PerformClick()
                                           End Sub)
            Soltar(capturador, carpeta)
            Assert.AreEqual({"Datos capturados correctamente."}, usuario.Mensajes)
        End Using
        ' The fondo line "3" is expected to appear in the combo as "3 Años", while every other ini
        ' line appears unchanged.
        Assert.AreEqual({"12345678-9", "Juan", "Soto", "Rojas", "61", "555-1234", "12", "True", "7.5", "Catarata", "3 Años", "juan@correo.cl", "Control"}, leidos)
        Dim ficha = Sql("Process/12345678-9.mdb", "SELECT * FROM diagnosticoficha").Rows.Cast(Of DataRow).Single()
        ' SQLite may return integers and decimals in other numeric types, so those columns are
        ' converted before comparing. Expected column order: clinic, date, rut, names, paterno,
        ' materno, age, phone, years, insulin, hba1c, antecedent, fondo, mail, technologist,
        ' observation.
        Assert.AreEqual(New Object() {3L, Date.Today, "12345678-9", "Juan Pablo", "Soto", "Rojas", 61D, "555-1234", 12D, True, "7.5", "Catarata", "3 Años", "juan@correo.cl", "10", "Control"},
            {Convert.ToInt64(ficha(0)), ficha(1), ficha(2), ficha(3), ficha(4), ficha(5), Convert.ToDecimal(ficha(6)), ficha(7), Convert.ToDecimal(ficha(8)), Convert.ToBoolean(ficha(9)), ficha(10), ficha(11), ficha(12), ficha(13), ficha(14), ficha(15)})
        Dim archivos = Sql("Process/12345678-9.mdb", "SELECT * FROM diagnosticofichaarchivo ORDER BY arc_nnumero").Rows.Cast(Of DataRow).ToArray()
        Assert.AreEqual({1L, 2L}, archivos.Select(Function(a) Convert.ToInt64(a(0))).ToArray())
        For Each archivo In archivos
            Using imagen = Image.FromStream(New MemoryStream(CType(archivo(1), Byte())))
                ' Each stored image is expected to be JPEG data, even though PNG files were
                ' dropped.
                Assert.AreEqual(ImageFormat.Jpeg, imagen.RawFormat)
            End Using
        Next
        ' The ini is rewritten with the edited name, and the fondo line goes back to its bare "3".
        Assert.AreEqual({"12345678-9", "Juan Pablo", "Soto", "Rojas", "61", "555-1234", "12", "True", "7.5", "Catarata", "3", "juan@correo.cl", "Control"},
            File.ReadAllLines(Path.Combine(carpeta, "retidiag.ini")))
        ' Tmp is expected to be empty again once processing ends.
        Assert.IsEmpty(Directory.GetFiles(Path.Combine(Base, "Tmp")))
        Assert.AreEqual("Esperando", capturador.lb_estatus.Text)
    End Sub

    <Test>
    Public Sub ProcesarRequiresTheNamesKeepsHba1cInRangeAndFillsTheDefaults()
        Dim escritos As New List(Of Boolean)
        Using usuario As New Usuario
            ' Each of the five steps runs on its own showing of Informacion. The first four are
            ' rejected with a message and leave the form open; the fifth is accepted.
            usuario.Cuando(Of Informacion)(Sub(f) Procesar(f, "", "Juan", "Soto", "", escritos))
            usuario.Cuando(Of Informacion)(Sub(f) Procesar(f, "1-9", "", "Soto", "", escritos))
            usuario.Cuando(Of Informacion)(Sub(f) Procesar(f, "1-9", "Juan", " ", "", escritos))
            ' An hba1c of "4" is below the accepted 5.0–15 range. A blank hba1c is accepted and
            ' stored as "".
            usuario.Cuando(Of Informacion)(Sub(f) Procesar(f, "1-9", "Juan", "Soto", "4", escritos))
            usuario.Cuando(Of Informacion)(Sub(f) Procesar(f, "1-9", "Juan", "Soto", "", escritos))
            Soltar(capturador, carpeta)
            Assert.AreEqual({"Debe ingresar el Rut", "Debe ingresar el Nombre", "Debe ingresar el Apellido Paterno",
                             "Los valores posibles son entre 5.0 y 15", "Datos capturados correctamente."}, usuario.Mensajes)
        End Using
        ' There are four entries because Procesar records only while the form stays open, and each
        ' shows that nothing reached Process before acceptance.
        Assert.AreEqual({False, False, False, False}, escritos)
        Dim ficha = Sql("Process/1-9.mdb", "SELECT * FROM diagnosticoficha").Rows.Cast(Of DataRow).Single()
        ' Defaults expected for the empty fields: materno "s/n", age 0, phone "S/N", years 0,
        ' antecedent "Sin Atecedentes", fondo "Nunca", mail "Sin Correo", observation "Sin
        ' Observacion".
        Assert.AreEqual(New Object() {"s/n", 0D, "S/N", 0D, "", "Sin Atecedentes", "Nunca", "Sin Correo", "Sin Observacion"},
            {ficha(5), Convert.ToDecimal(ficha(6)), ficha(7), Convert.ToDecimal(ficha(8)), ficha(10), ficha(11), ficha(12), ficha(13), ficha(15)})
    End Sub

    <Test>
    Public Sub CancelarLeavesTheFolderAsItWas()
        Imagen("a.png", 20)
        Dim ini = Path.Combine(carpeta, "retidiag.ini")
        File.WriteAllLines(ini, {"1-9", "Juan", "Soto", "", "", "", "", "False", "", "", "Nunca", "", ""})
        Dim antes = File.ReadAllBytes(ini)
        Using usuario As New Usuario
            usuario.Cuando(Of Informacion)(Sub(f)
                                               f.in_nombres.Text = "Pedro"
                                               ' The name is edited before cancelling, so the
                                               ' unchanged ini bytes at 338 show that cancelling
                                               ' writes nothing back.
                                               f.bo_cancelar.PerformClick()
                                           End Sub)
            Soltar(capturador, carpeta)
            Assert.IsEmpty(usuario.Mensajes)
        End Using
        Assert.AreEqual(antes, File.ReadAllBytes(ini))
        ' The two files are a.png and the ini: nothing is added or removed.
        Assert.AreEqual(2, Directory.GetFiles(carpeta).Length)
        Assert.IsEmpty(Directory.GetFiles(Path.Combine(Base, "Process")))
        Assert.AreEqual("Esperando", capturador.lb_estatus.Text)
    End Sub

    <Test>
    Public Sub ResizeImageScalesBothSidesRoundedAndSavesAJpeg()
        ' 1001 × 50% is 500.5 and 20 × 50% is 10; the expected size is 500 × 10.
        capturador.resizeImage(Imagen("ancha.png", 1001), Base & "Tmp\ancha.jpg", 50)
        Using imagen = Image.FromFile(Path.Combine(Base, "Tmp", "ancha.jpg"))
            Assert.AreEqual(New Size(500, 10), imagen.Size)
            Assert.AreEqual(ImageFormat.Jpeg, imagen.RawFormat)
        End Using
    End Sub

    <Test>
    Public Sub TheFichaKeysTakeOnlyTheirCharacters()
        Using ficha As New Informacion
            ' In order: 7, k, K, - and Backspace are taken, and "a" and "." are refused.
            Assert.AreEqual({True, True, True, True, True, False, False}, ("7kK-" & ControlChars.Back & "a.").Select(Function(c) Acepta(ficha.in_rut, c)))
            For Each caja In {ficha.in_edad, ficha.in_añosdiabetes}
                ' Both boxes take digits and Backspace, and refuse "." and letters.
                Assert.AreEqual({True, True, False, False}, ("4" & ControlChars.Back & ".k").Select(Function(c) Acepta(caja, c)))
            Next
            ' hba1c takes digits, "." and Backspace, and refuses "," and letters.
            Assert.AreEqual({True, True, True, False, False}, ("5." & ControlChars.Back & ",a").Select(Function(c) Acepta(ficha.in_hba1c, c)))
        End Using
    End Sub

    <Test>
    Public Sub EnviarAsksFirstThenSaysWhenThereIsNothingToSend()
        ' An empty central, so there is nothing to send.
        Dim central = Datos.Central({}, {})
        Using usuario As New Usuario
            ' The first confirmation is answered "No". With Boton back to Nothing, the second is
            ' answered with the first button and reaches the nothing-to-send message.
            usuario.Boton = "No"
            capturador.lb_enviar.PerformClick()
            usuario.Boton = Nothing
            capturador.lb_enviar.PerformClick()
            Assert.AreEqual({"¿Desea sincronizar los datos con la central?", "¿Desea sincronizar los datos con la central?",
                             "No existen datos para enviar."}, usuario.Mensajes)
        End Using
        Assert.IsFalse(Directory.Exists(Path.Combine(central, "examenes")))
    End Sub

    <Test>
    Public Sub GetNameIsTheLastAdaptersAddressAndTheTime()
        ' The time is taken before and after the call, so the test still passes if the clock
        ' crosses a second in between.
        Dim antes = Hora()
        Dim nombre = capturador.GetName()
        Dim direccion = NetworkInterface.GetAllNetworkInterfaces().Last().GetPhysicalAddress().ToString()
        Assert.That(nombre, [Is].EqualTo(direccion & antes).Or.EqualTo(direccion & Hora()))
    End Sub

    Private Shared Function Hora() As String
        ' Strips "-", " " and ":" from the current culture's date and time text.
        Return DateTime.Now.ToString.Replace("-", "").Replace(" ", "").Replace(":", "")
    End Function

    Private Sub Procesar(forma As Informacion, rut As String, nombres As String, paterno As String, hba1c As String, escritos As List(Of Boolean))
        forma.in_rut.Text = rut
        forma.in_nombres.Text = nombres
        forma.in_paterno.Text = paterno
        forma.in_hba1c.Text = hba1c
        forma.bo_procesar.PerformClick()
        ' Recorded only while the form is still open, that is after a rejected entry; an accepted
        ' entry closes it and adds nothing.
        If forma.Visible Then escritos.Add(Directory.GetFiles(Path.Combine(Base, "Process")).Length > 0)
    End Sub

    ''' <summary>A white PNG in the patient's folder, ancho pixels wide and 20 high.</summary>
    Private Function Imagen(nombre As String, ancho As Integer) As String
        Dim ruta = Path.Combine(carpeta, nombre)
        Using dibujo As New Bitmap(ancho, 20)
            dibujo.Save(ruta, ImageFormat.Png)
        End Using
        Return ruta
    End Function

End Class
