Imports clsIntegra

Module Declaraciones

    ''' <summary>
    ''' Session values start empty; validaUsuario fills consultorioid, consultorionombre,
    ''' tecnologoid and tecnologonombre only after a successful login, and leaves them unchanged
    ''' when a login fails.
    ''' </summary>
    Public consultorioid As String = ""
    Public consultorionombre As String = ""
    Public tecnologoid As String = ""
    Public tecnologonombre As String = ""
    Public pacienteid As String = ""

    ''' <summary>
    ''' Replaces the local sistemaconsultorio table with the list that Consultorio.getConsultorio
    ''' returns, so that the region, comuna and consultorio combo loaders below read fresh data.
    ''' </summary>
    Public Sub descargaConsultorios()

        Dim sql, dat As String

        Dim db As OleDb.OleDbConnection
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"
        Dim cmd As OleDb.OleDbCommand

        Dim objConsultorio As Consultorio
        Dim lista() As Consultorio
        sql = ""
        db = New OleDb.OleDbConnection(dat)
        objConsultorio = New Consultorio
        ' Downloaded before the delete, so a server that fails leaves the local list as it was.
        lista = objConsultorio.getConsultorio.ToArray
        db.Open()

        ' Every existing row is removed, so the table ends up holding exactly the downloaded list
        ' rather than a merge with older rows.
        sql = "DELETE FROM sistemaconsultorio "
        cmd = New OleDb.OleDbCommand(sql, db)
        cmd.ExecuteNonQuery()

        ' When the download returns no items, UBound gives -1, the loop body never runs, and the
        ' table is left empty.
        For i As Integer = 0 To UBound(lista)
            sql = ""
            sql += "INSERT INTO sistemaconsultorio "
            sql += "( "
            sql += "   con_uid "
            sql += "  ,con_region "
            sql += "  ,con_scomuna "
            sql += "  ,con_snombre "
            sql += ") "
            sql += "VALUES "
            sql += "( "
            ' OLE DB binds ? placeholders by position and ignores the parameter names, so the
            ' AddWithValue calls below must stay in the same order as the column list.
            sql += "  ? "
            sql += "  ,? "
            sql += "  ,? "
            sql += "  ,? "
            sql += ") "
            cmd = New OleDb.OleDbCommand(sql, db)
            ' Concatenating with "" turns a Nothing property into an empty string, so every
            ' parameter is bound to a string value.
            cmd.Parameters.AddWithValue("@con_uid", lista(i).Id & "")
            cmd.Parameters.AddWithValue("@con_region", lista(i).Region & "")
            cmd.Parameters.AddWithValue("@con_scomuna", lista(i).Comuna & "")
            cmd.Parameters.AddWithValue("@con_snombre", lista(i).consultorio & "")
            cmd.ExecuteNonQuery()
        Next
        db.Close()
    End Sub
    ''' <summary>
    ''' Mirrors descargaConsultorios for users. It downloads the list through Persona.getUsuario,
    ''' wipes sistemausuario, and inserts one row per downloaded user.
    ''' </summary>
    Public Sub descargaUsuarios()

        Dim sql, dat As String

        Dim db As OleDb.OleDbConnection
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"
        Dim cmd As OleDb.OleDbCommand

        Dim lista() As Persona
        Dim objPersona As Persona
        sql = ""

        db = New OleDb.OleDbConnection(dat)
        objPersona = New Persona
        ' Downloaded before the delete, so a server that fails leaves the local list as it was.
        lista = objPersona.getUsuario.ToArray
        db.Open()

        sql = "DELETE FROM sistemausuario "
        cmd = New OleDb.OleDbCommand(sql, db)
        cmd.ExecuteNonQuery()

        For i As Integer = 0 To UBound(lista)
            sql = ""
            sql += "INSERT INTO sistemausuario "
            sql += "( "
            sql += "   usu_uid "
            sql += "  ,usu_snombre "
            sql += "  ,usu_Rut "
            sql += "  ,usu_scontrasena "
            sql += ") "
            sql += "VALUES "
            sql += "( "
            sql += "  ? "
            sql += "  ,? "
            sql += "  ,? "
            sql += "  ,? "
            sql += ") "
            cmd = New OleDb.OleDbCommand(sql, db)
            cmd.Parameters.AddWithValue("@usu_uid", lista(i).Id & "")
            cmd.Parameters.AddWithValue("@usu_snombre", lista(i).Nombre & "")
            ' The Usuarios property is stored in usu_Rut, which is the column validaUsuario
            ' compares with the typed user name.
            cmd.Parameters.AddWithValue("@usu_Rut", lista(i).Usuarios & "")
            cmd.Parameters.AddWithValue("@usu_scontrasena", lista(i).Password & "")
            cmd.ExecuteNonQuery()
        Next
        db.Close()
    End Sub

    Public Sub cargaRegiones(cb_region As ComboBox)

        Dim dat, sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim db As OleDb.OleDbConnection
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim ds As DataSet

        Dim tablaname As String = "sistemaconsultorio"
        ' Group By yields one row per distinct region. Id and Descripcion both hold the region
        ' text, so SelectedValue is the region name itself, which cargaComunas then filters on.
        sql = "SELECT con_region AS Id, con_region AS Descripcion FROM sistemaconsultorio Group By con_region Order By con_region "
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"

        ds = New DataSet

        db = New OleDb.OleDbConnection(dat)
        db.Open()
        cmd = New OleDb.OleDbCommand(sql, db)
        da = New OleDb.OleDbDataAdapter(cmd)
        da.Fill(ds, tablaname)
        db.Close()
        dt = ds.Tables(tablaname)

        cb_region.DataSource = dt
        ' ValueMember and DisplayMember name the Id and Descripcion aliases from the query, so any
        ' change to those aliases must be made in both places.
        cb_region.ValueMember = "Id"
        cb_region.DisplayMember = "Descripcion"
    End Sub
    ''' <summary>
    ''' Fills the comuna combo with the distinct comunas of the region currently selected in
    ''' cb_region. It needs a selected region, because SelectedValue.ToString fails when
    ''' SelectedValue is Nothing.
    ''' </summary>
    Public Sub cargaComunas(cb_region As ComboBox, cb_comuna As ComboBox)

        Dim dat, sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim db As OleDb.OleDbConnection
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim ds As DataSet

        Dim tablaname As String = "sistemaconsultorio"
        sql = "SELECT  con_scomuna AS Id, con_scomuna AS Descripcion FROM sistemaconsultorio WHERE con_region = ? Group By con_scomuna, con_scomuna Order By con_scomuna "
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"

        ds = New DataSet

        db = New OleDb.OleDbConnection(dat)
        db.Open()
        cmd = New OleDb.OleDbCommand(sql, db)
        ' The region value is trimmed before it is compared. For example, a selected value of
        ' "Maule " matches rows whose con_region is exactly "Maule".
        cmd.Parameters.AddWithValue("@con_region", cb_region.SelectedValue.ToString.Trim)
        da = New OleDb.OleDbDataAdapter(cmd)
        da.Fill(ds, tablaname)
        db.Close()
        dt = ds.Tables(tablaname)

        cb_comuna.DataSource = dt
        cb_comuna.ValueMember = "Id"
        cb_comuna.DisplayMember = "Descripcion"
    End Sub
    ''' <summary>
    ''' Lists the consultorios for the selected region and comuna. Here Id is con_uid, so the
    ''' SelectedValue of this combo becomes consultorioid in validaUsuario.
    ''' </summary>
    Public Sub cargaConsultorios(cb_region As ComboBox, cb_comuna As ComboBox, cb_consultorio As ComboBox)

        Dim dat, sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim db As OleDb.OleDbConnection
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim ds As DataSet

        Dim tablaname As String = "sistemaconsultorio"
        sql = "SELECT con_uid AS Id, con_snombre AS Descripcion FROM sistemaconsultorio WHERE con_region = ? AND con_scomuna = ? Group By con_uid, con_snombre Order By con_snombre "
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"

        ds = New DataSet

        db = New OleDb.OleDbConnection(dat)
        db.Open()
        cmd = New OleDb.OleDbCommand(sql, db)
        cmd.Parameters.AddWithValue("@con_region", cb_region.SelectedValue.ToString.Trim)
        cmd.Parameters.AddWithValue("@con_scomuna", cb_comuna.SelectedValue.ToString.Trim)
        da = New OleDb.OleDbDataAdapter(cmd)
        da.Fill(ds, tablaname)
        db.Close()
        dt = ds.Tables(tablaname)

        cb_consultorio.DataSource = dt
        cb_consultorio.ValueMember = "Id"
        cb_consultorio.DisplayMember = "Descripcion"

    End Sub

    ''' <summary>
    ''' Checks the credentials against the local sistemausuario table filled by descargaUsuarios, so
    ''' the login works from the last download. On a match it records the chosen consultorio and the
    ''' user in the module fields and returns True.
    ''' </summary>
    Public Function validaUsuario(cb_consultorio As ComboBox, usuario As String, contraseña As String) As Boolean

        Dim dat, sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim db As OleDb.OleDbConnection
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim tablaname As String
        Dim retorno As Boolean = False
        tablaname = "sistemausuario"
        ' The user name and the password must both match exactly, and any matching row counts as a
        ' valid login.
        sql = "SELECT * FROM sistemausuario WHERE usu_Rut = ? AND usu_scontrasena = ? "
        dat = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "Data\Informacion.mdb;"
        ds = New DataSet
        db = New OleDb.OleDbConnection(dat)
        db.Open()
        cmd = New OleDb.OleDbCommand(sql, db)
        cmd.Parameters.AddWithValue("@usu_Rut", usuario & "")
        cmd.Parameters.AddWithValue("@usu_scontrasena", contraseña & "")
        da = New OleDb.OleDbDataAdapter(cmd)
        ' Finally closes the connection even if Fill throws. The exception still propagates to the
        ' caller, which then gets no return value.
        Try
            da.Fill(ds, tablaname)
        Finally
            db.Close()
        End Try


        If ds.Tables(tablaname).Rows.Count > 0 Then
            ' The consultorio is read from the combo only after a match, so cb_consultorio must
            ' have a selection at that point or ToString fails.
            consultorioid = cb_consultorio.SelectedValue.ToString.Trim
            consultorionombre = cb_consultorio.Text.Trim
            ' SELECT * columns are read by position, so Item(0) and Item(1) depend on the column
            ' order of sistemausuario. When several rows match, only the first one is used.
            tecnologoid = ds.Tables(tablaname).Rows(0).Item(0).ToString.Trim
            tecnologonombre = ds.Tables(tablaname).Rows(0).Item(1).ToString.Trim
            retorno = True
        End If

        Return retorno
    End Function


End Module
