''' <summary>
''' Exercises the Login dialog against Data\Informacion.mdb and a central folder set up by Datos.
''' Every test begins from Reiniciar, so both local lists are empty and INTEGRA_CENTRAL is unset;
''' Sembrar adds two regions, four clinics and one user when a test needs them. Modal dialogs and
''' message boxes are driven by a Usuario, which runs queued steps on the shown Login and records
''' each message box text. Combo contents are compared through Textos, and table rows through Filas.
''' </summary>
<TestFixture>
Public Class LoginTests

    Private login As Login

    <SetUp>
    Public Sub Preparar()
        Reiniciar()
        login = New Login
    End Sub

    <TearDown>
    Public Sub Terminar()
        login.Dispose()
    End Sub

    <Test>
    Public Sub LoadFillsTheListsFromInformacion()
        Sembrar()
        login.Show()
        ' Regions are expected distinct and sorted. The comuna list follows the first region and
        ' the clinic list follows the first comuna: Puente Alto gives CESFAM Sur.
        Assert.AreEqual({"Metropolitana", "Valparaiso"}, Textos(login.cb_region))
        Assert.AreEqual({"Puente Alto", "Santiago"}, Textos(login.cb_comuna))
        Assert.AreEqual({"CESFAM Sur"}, Textos(login.cb_consultorio))
    End Sub

    <Test>
    Public Sub LoadWithNoRegionsLeavesComunaAndConsultorioEmpty()
        login.Show()
        Assert.IsEmpty(Textos(login.cb_region))
        Assert.IsEmpty(Textos(login.cb_comuna))
        Assert.IsEmpty(Textos(login.cb_consultorio))
    End Sub

    <Test>
    Public Sub SincronizarReplacesTheLocalListsWithTheCentrals()
        Sembrar()
        Central({"7;Los Lagos;Osorno;CESFAM Rahue", "8;Biobio;Concepcion;CESFAM Lorenzo Arenas"}, {"20;Rosa Diaz;33333333-3;clave3"})
        login.Show()
        ' Clicking twice checks that a second sync replaces the rows rather than appending to
        ' them.
        login.bo_sincronizar.PerformClick()
        login.bo_sincronizar.PerformClick()
        ' Each row's values are joined with "|" by Filas, in column order id, region, comuna,
        ' name.
        Assert.AreEqual({"7|Los Lagos|Osorno|CESFAM Rahue", "8|Biobio|Concepcion|CESFAM Lorenzo Arenas"}, Filas("sistemaconsultorio"))
        Assert.AreEqual({"20|Rosa Diaz|33333333-3|clave3"}, Filas("sistemausuario"))
        ' Biobio sorts first, so its only comuna, Concepcion, and that comuna's clinic are shown.
        Assert.AreEqual({"Biobio", "Los Lagos"}, Textos(login.cb_region))
        Assert.AreEqual({"Concepcion"}, Textos(login.cb_comuna))
        Assert.AreEqual({"CESFAM Lorenzo Arenas"}, Textos(login.cb_consultorio))
    End Sub

    <Test>
    Public Sub SincronizarWithNoCentralShowsTheServerMessageAndKeepsTheLists()
        Sembrar()
        login.Show()
        Using usuario As New Usuario
            login.bo_sincronizar.PerformClick()
            Assert.AreEqual({"El Servidor no esta disponible"}, usuario.Mensajes)
        End Using
        ' Sembrar's four clinics and one user are still there, so a failed sync leaves the tables
        ' untouched.
        Assert.AreEqual(4, Filas("sistemaconsultorio").Length)
        Assert.AreEqual(1, Filas("sistemausuario").Length)
    End Sub

    <Test>
    Public Sub ChoosingRegionOrComunaReloadsTheListsBelow()
        Sembrar()
        login.Show()
        ' Index 1 is Valparaiso. Its one comuna, Vina del Mar, has one clinic.
        login.cb_region.SelectedIndex = 1
        Assert.AreEqual({"Vina del Mar"}, Textos(login.cb_comuna))
        Assert.AreEqual({"CESFAM Mar"}, Textos(login.cb_consultorio))
        login.cb_region.SelectedIndex = 0
        ' Metropolitana with comuna index 1, Santiago, has two clinics.
        login.cb_comuna.SelectedIndex = 1
        Assert.AreEqual({"CESFAM Centro", "CESFAM Norte"}, Textos(login.cb_consultorio))
    End Sub

    <Test>
    Public Sub AceptarKeepsTheDialogUntilARightPairThenClosesWithOk()
        Sembrar()
        Using usuario As New Usuario
            ' Each step runs on a later tick while the dialog stays open. The first three are
            ' rejected, and each rejection's message box is answered by Usuario.
            usuario.Cuando(Of Login)(Sub(f) Ingresar(f, "", "clave1"))
            usuario.Cuando(Of Login)(Sub(f) Ingresar(f, "11111111-1", " "))
            usuario.Cuando(Of Login)(Sub(f) Ingresar(f, "11111111-1", "clave2"))
            usuario.Cuando(Of Login)(Sub(f)
                                         ' This picks Santiago, then its second clinic, CESFAM
                                         ' Norte, whose id is "2".
                                         f.cb_comuna.SelectedIndex = 1
                                         f.cb_consultorio.SelectedIndex = 1
                                         Ingresar(f, "11111111-1", "clave1")
                                     End Sub)
            Assert.AreEqual(DialogResult.OK, login.ShowDialog())
            Assert.AreEqual({"Debe ingresar el Usuario", "Debe ingresar la Contraseña",
                             "El Usuario/Contraseña ingresados no son válidos."}, usuario.Mensajes)
        End Using
        ' On success the chosen clinic and the matching user's id and name are left in these
        ' shared values.
        Assert.AreEqual({"2", "CESFAM Norte", "10", "Ana Perez"},
                        {consultorioid, consultorionombre, tecnologoid, tecnologonombre})
    End Sub

    <Test>
    Public Sub CancelarAndTheCloseBoxEndTheDialogWithCancel()
        Using usuario As New Usuario
            usuario.Cuando(Of Login)(Sub(f) f.bo_cancelar.PerformClick())
            Assert.AreEqual(DialogResult.Cancel, login.ShowDialog())
            ' The same Login is shown a second time; this time the close box ends it, also with
            ' Cancel.
            usuario.Cuando(Of Login)(Sub(f) f.Close())
            Assert.AreEqual(DialogResult.Cancel, login.ShowDialog())
        End Using
    End Sub

    Private Shared Sub Ingresar(forma As Login, usuario As String, contraseña As String)
        forma.in_usuario.Text = usuario
        forma.in_contraseña.Text = contraseña
        forma.bo_aceptar.PerformClick()
    End Sub

    Private Shared Function Filas(tabla As String) As String()
        Return Sql("Data/Informacion.mdb", "SELECT * FROM " & tabla).Rows.Cast(Of DataRow)().
            Select(Function(fila) String.Join("|", fila.ItemArray)).ToArray()
    End Function

End Class
