''' <summary>
''' Login dialog that must return OK before main opens the Capturador; Cancel ends the program. On
''' load it fills the region, comuna and consultorio combo boxes in cascade, and the selection
''' handlers refill the dependent lists when the user changes region or comuna. Accept checks for
''' empty fields, then passes the trimmed user, the password and the consultorio combo box to
''' validaUsuario.
''' </summary>
Public Class Login

    ''' <summary>
    ''' While False, the region and comuna handlers skip reloading, so refilling lists during Load
    ''' does not trigger nested reloads.
    ''' </summary>
    Public bloqueaComboBox As Boolean = True

    Private Sub bo_aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bo_aceptar.Click
        If in_usuario.Text.Trim = "" Then
            MsgBox("Debe ingresar el Usuario", MsgBoxStyle.Information, "Seguridad")
            Exit Sub
        End If
        If in_contraseña.Text.Trim = "" Then
            MsgBox("Debe ingresar la Contraseña", MsgBoxStyle.Information, "Seguridad")
            Exit Sub
        End If
        If Not validaUsuario(cb_consultorio, in_usuario.Text.Trim, in_contraseña.Text.Trim) Then
            MsgBox("El Usuario/Contraseña ingresados no son válidos.", MsgBoxStyle.Information, "Seguridad")
            Exit Sub
        End If
        ' Setting DialogResult closes the modal form, and OK is the only result that lets main
        ' continue.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub bo_cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bo_cancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bloqueaComboBox = False
        cargaRegiones(cb_region)
        ' Each dependent list is loaded only if the previous one has entries, so an empty region
        ' list leaves comuna and consultorio unloaded.
        If cb_region.Items.Count > 0 Then
            cargaComunas(cb_region, cb_comuna)
            If cb_comuna.Items.Count > 0 Then
                cargaConsultorios(cb_region, cb_comuna, cb_consultorio)
            End If
        End If
        bloqueaComboBox = True
    End Sub

    Private Sub bo_sincronizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bo_sincronizar.Click
        Try
            descargaConsultorios()
            Application.DoEvents()
            descargaUsuarios()
            Application.DoEvents()
            ' All three lists are reloaded, as on Load, so none keeps entries of the old ones.
            Login_Load(sender, e)
        Catch ex As Exception
            MessageBox.Show("El Servidor no esta disponible")
        Finally
            ' Restores the flag even if Login_Load throws after clearing it.
            bloqueaComboBox = True
        End Try

    End Sub

    Private Sub cb_region_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_region.SelectedIndexChanged
        ' Comunas reload first because the consultorio list is loaded from both region and comuna.
        If bloqueaComboBox = True Then
            cargaComunas(cb_region, cb_comuna)
            cargaConsultorios(cb_region, cb_comuna, cb_consultorio)
        End If
    End Sub

    Private Sub cb_comuna_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_comuna.SelectedIndexChanged
        If bloqueaComboBox = True Then
            cargaConsultorios(cb_region, cb_comuna, cb_consultorio)
        End If
    End Sub

    Private Sub cb_consultorio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_consultorio.SelectedIndexChanged

    End Sub
End Class
