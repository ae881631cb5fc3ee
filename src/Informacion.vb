''' <summary>
''' Collects a patient record in a dialog, checks and completes it, and writes it as one row into a
''' per-patient Access database file. The process button checks the required fields and writes
''' default text into any empty optional boxes. It then checks the hba1c range, sets pacienteid from
''' the Rut and calls grabarDatos. grabarDatos copies a template database to Process\&lt;rut&gt;.mdb
''' and inserts the row. KeyPress handlers limit which keys reach the numeric boxes, and the caller
''' learns the outcome from DialogResult OK or Cancel.
''' </summary>
Public Class Informacion

    Private Sub Informacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Each required-field check shows a message, moves focus to the empty box and exits, so
    ''' nothing is saved until rut, nombres and paterno are all non-blank, checked in that order.
    ''' </summary>
    Private Sub bo_procesar_Click(sender As Object, e As EventArgs) Handles bo_procesar.Click

        'rut =====================================================================================
        If in_rut.Text.Trim = "" Then
            MsgBox("Debe ingresar el Rut", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Ficha Paciente")
            in_rut.Focus()
            Exit Sub
        End If
        'nombres =================================================================================
        If in_nombres.Text.Trim = "" Then
            MsgBox("Debe ingresar el Nombre", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Ficha Paciente")
            in_nombres.Focus()
            Exit Sub
        End If
        'paterno =================================================================================
        If in_paterno.Text.Trim = "" Then
            MsgBox("Debe ingresar el Apellido Paterno", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Ficha Paciente")
            in_paterno.Focus()
            Exit Sub
        End If
        'materno =================================================================================
        If in_materno.Text.Trim = "" Then
            ' The defaults below are written into the text boxes themselves, so grabarDatos reads
            ' and stores them as if the user had typed them.
            in_materno.Text = "s/n"
        End If
        'edad =================================================================================
        If in_edad.Text.Trim = "" Then
            ' Assigning the Integer 0 to Text turns it into "0".
            in_edad.Text = 0
        End If
        'telefono =================================================================================
        If in_telefono.Text.Trim = "" Then
            in_telefono.Text = "S/N"
        End If
        'años =====================================================================================
        If in_añosdiabetes.Text.Trim = "" Then
            in_añosdiabetes.Text = 0
        End If
        'antecedentes ============================================================================
        If in_antecedentes.Text.Trim = "" Then
            in_antecedentes.Text = "Sin Atecedentes"
        End If
        'correo ==================================================================================
        If in_correo.Text.Trim = "" Then
            in_correo.Text = "Sin Correo"
        End If
        'observaciones ===========================================================================
        If in_observaciones.Text.Trim = "" Then
            in_observaciones.Text = "Sin Observacion"
        End If
        'hba1c ===================================================================================
        If in_hba1c.Text.Trim <> "" Then
            ' The hba1c value is optional, but when given, Val must lie in 5.0 to 15 inclusive.
            ' For example, "4.9" is rejected and "7.5" passes. Val stops at the first character it
            ' cannot read, so "7.5.1" is read as 7.5.
            If Val(in_hba1c.Text) < 5.0 Or Val(in_hba1c.Text) > 15 Then
                MsgBox("Los valores posibles son entre 5.0 y 15")
                in_hba1c.Focus()
                Exit Sub
            End If
        End If

        'asignar el id del examen ==========================================================
        pacienteid = in_rut.Text.Trim

        'insertar diagnosticoficha
        grabarDatos()

        ' informacion completada, salir pasando true
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closing with Cancel lets the caller know that no record was written.
    ''' </summary>
    Private Sub bo_cancelar_Click(sender As Object, e As EventArgs) Handles bo_cancelar.Click
        ' salir pasando false
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub in_rut_KeyPress(sender As Object, e As KeyPressEventArgs) Handles in_rut.KeyPress
        ' K and the dash are allowed for the check digit of the Rut.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ControlChars.Back And Not e.KeyChar = "k"c And Not e.KeyChar = "K"c And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub in_edad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles in_edad.KeyPress
        ' Only digits and Backspace get through; any other key is swallowed by setting Handled.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub in_añosdiabetes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles in_añosdiabetes.KeyPress
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub in_hba1c_KeyPress(sender As Object, e As KeyPressEventArgs) Handles in_hba1c.KeyPress
        ' Several dots can be typed here; the range check later reads only up to the second dot
        ' through Val.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ControlChars.Back And Not e.KeyChar = "."c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh copy of the template database for this patient and inserts one
    ''' diagnosticoficha row into it. consultorioid and tecnologoid are read with Trim, so they must
    ''' hold a value before this runs.
    ''' </summary>
    Private Sub grabarDatos()
        Dim strSQL As String
        Dim objCmd As OleDb.OleDbCommand
        Dim Conn As OleDb.OleDbConnection

        ' Any earlier file for the same Rut is deleted first, so saving a patient again replaces
        ' the whole file instead of adding a second row.
        If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory() & "Process\" + pacienteid + ".mdb") Then
            System.IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory() & "Process\" + pacienteid + ".mdb")
        End If

        FileCopy(AppDomain.CurrentDomain.BaseDirectory() & "Data\DataBase.mdb", AppDomain.CurrentDomain.BaseDirectory() & "Process\" + pacienteid + ".mdb")
        strSQL = ""
        strSQL = strSQL + "INSERT INTO diagnosticoficha "
        strSQL = strSQL + "( "
        strSQL = strSQL + "   fic_uconsultorioid "
        strSQL = strSQL + "  ,fic_dfecha "
        strSQL = strSQL + "  ,fic_srut "
        strSQL = strSQL + "  ,fic_snombres "
        strSQL = strSQL + "  ,fic_spaterno "
        strSQL = strSQL + "  ,fic_smaterno "
        strSQL = strSQL + "  ,fic_nedad "
        strSQL = strSQL + "  ,fic_stelefono "
        strSQL = strSQL + "  ,fic_ndiabetes "
        strSQL = strSQL + "  ,fic_binsulina "
        strSQL = strSQL + "  ,fic_shba1c "
        strSQL = strSQL + "  ,fic_santecedentes "
        strSQL = strSQL + "  ,fic_sfondo "
        strSQL = strSQL + "  ,fic_scorreo "
        strSQL = strSQL + "  ,fic_utecnologoid "
        strSQL = strSQL + "  ,fic_sobservacionestecnologo "
        strSQL = strSQL + ") "
        strSQL = strSQL + "VALUES "
        strSQL = strSQL + "( "
        strSQL = strSQL + "  ? "
        ' The current date and, below, the insulin flag are written into the SQL as literals
        ' rather than parameters. CStr of a Boolean gives True or False, which Jet SQL accepts.
        strSQL = strSQL + "  ,'" + Format(Now().Date, "yyyy-MM-dd") + "' "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        ' The placeholder and its parameter further down are added under the same condition, so
        ' the count of ? marks and parameters stays equal: 14 when the years box is filled, 13
        ' when NULL is written.
        If in_añosdiabetes.Text.Trim <> "" Then
            strSQL = strSQL + "  ,? "
        Else
            strSQL = strSQL + "  ,NULL "
        End If
        strSQL = strSQL + "  , " + CStr(ck_usoinsulina.Checked) + " "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + "  ,? "
        strSQL = strSQL + ") "

        Conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory() + "Process\" + pacienteid + ".mdb;")
        objCmd = New OleDb.OleDbCommand(strSQL, Conn)
        ' OleDb matches parameters to the ? marks by position, not by name, so these additions
        ' must follow the column order of the INSERT exactly. Every value is passed as a trimmed
        ' string.
        objCmd.Parameters.AddWithValue("?", consultorioid.Trim)
        objCmd.Parameters.AddWithValue("?", in_rut.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_nombres.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_paterno.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_materno.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_edad.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_telefono.Text.Trim)
        If in_añosdiabetes.Text.Trim <> "" Then
            objCmd.Parameters.AddWithValue("?", in_añosdiabetes.Text.Trim)
        End If
        objCmd.Parameters.AddWithValue("?", in_hba1c.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_antecedentes.Text.Trim)
        objCmd.Parameters.AddWithValue("?", cb_fondo.Text.Trim)
        objCmd.Parameters.AddWithValue("?", in_correo.Text.Trim)
        objCmd.Parameters.AddWithValue("?", tecnologoid.Trim)
        objCmd.Parameters.AddWithValue("?", in_observaciones.Text.Trim)
        ' Open is outside the Try, so a failed open skips Close. Once opened, Finally closes the
        ' connection even when the insert throws.
        Conn.Open()
        Try
            objCmd.ExecuteNonQuery()
        Finally
            Conn.Close()
        End Try

    End Sub


End Class
