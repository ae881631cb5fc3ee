''' <summary>
''' Window helpers of the program, written with Windows Forms itself.
''' </summary>
Module WinAPI

    ''' <summary>
    ''' Keeps the form with the handle hWnd above the other windows.
    ''' </summary>
    Public Sub SiempreEncima(hWnd As Integer)
        CType(Control.FromHandle(New IntPtr(hWnd)), Form).TopMost = True
    End Sub

End Module
