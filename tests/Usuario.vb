Imports System.Reflection

''' <summary>
''' Plays the user in front of the modal windows that a job opens: from Windows Forms timers it
''' answers each message box with the button named in Boton (the first one when Nothing),
''' keeping its text, and runs the queued steps on the forms they name once those are shown.
''' </summary>
Friend NotInheritable Class Usuario
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Public Boton As String
    Private ReadOnly cajas As New Timer With {.Interval = 50}
    Private ReadOnly pasos As New Timer With {.Interval = 50}
    Private ReadOnly pendientes As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))

    Public Sub New()
        AddHandler cajas.Tick, AddressOf Responder
        AddHandler pasos.Tick, AddressOf Avanzar
        cajas.Start()
        pasos.Start()
    End Sub

    ''' <summary>Queues a step to run on the shown form of type T, each step on its own tick.</summary>
    Public Sub Cuando(Of T As Form)(paso As Action(Of T))
        pendientes.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) paso(CType(f, T))))
    End Sub

    Private Sub Avanzar(sender As Object, e As EventArgs)
        If pendientes.Count = 0 Then Return
        Dim forma = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.GetType() Is pendientes.Peek().Key)
        If forma IsNot Nothing Then pendientes.Dequeue().Value.Invoke(forma)
    End Sub

    Private Sub Responder(sender As Object, e As EventArgs)
        Const campos = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each caja In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToList()
            Mensajes.Add(CStr(caja.GetType().GetField("msgbox_text", campos).GetValue(caja)))
            Dim botones = CType(caja.GetType().GetField("buttons", campos).GetValue(caja), Button())
            botones.First(Function(b) b IsNot Nothing AndAlso (Boton Is Nothing OrElse b.Text = Boton)).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cajas.Dispose()
        pasos.Dispose()
    End Sub

End Class
