Module Inicial
    Sub main()
        Dim kapturador As Capturador

        Dim login As New Login
        ' Closing the login with Cancelar, the Escape key or the close box returns Cancel and ends
        ' the program here.
        If login.ShowDialog = DialogResult.Cancel Then          ' Abre pantalla de login y si no es valido se cierra la aplicacion.
            End
        End If
        kapturador = New Capturador
        ' Set before the modal call, which holds this line until the Capturador closes and ends
        ' the program.
        WinAPI.SiempreEncima(kapturador.Handle.ToInt32)
        kapturador.ShowDialog()                                 ' Abre pantalla manejo de menus.
        kapturador.Show()
        While 1 = 1                                             ' Para que quede en memoria y el shutdown no la cierre.
            Application.DoEvents()
        End While
    End Sub
End Module
