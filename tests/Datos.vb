Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' The program's surroundings in the tests: its folders beside the test assembly, its databases,
''' a central in a folder of its own, and the drop and key events that Windows Forms raises.
''' </summary>
Friend Module Datos

    Public ReadOnly Base As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Empties the local lists, Process and Tmp, and takes the central away.</summary>
    Public Sub Reiniciar()
        Sql("Data/Informacion.mdb", "DELETE FROM sistemaconsultorio")
        Sql("Data/Informacion.mdb", "DELETE FROM sistemausuario")
        For Each carpeta In {"Process", "Tmp"}
            Dim ruta = Path.Combine(Base, carpeta)
            If Directory.Exists(ruta) Then Directory.Delete(ruta, True)
            Directory.CreateDirectory(ruta)
        Next
        Environment.SetEnvironmentVariable("INTEGRA_CENTRAL", Nothing)
    End Sub

    ''' <summary>Two regions, three comunas, four clinics and one user in Data\Informacion.mdb.</summary>
    Public Sub Sembrar()
        Sql("Data/Informacion.mdb", "INSERT INTO sistemaconsultorio VALUES (?,?,?,?), (?,?,?,?), (?,?,?,?), (?,?,?,?)",
            "1", "Metropolitana", "Santiago", "CESFAM Centro", "2", "Metropolitana", "Santiago", "CESFAM Norte",
            "3", "Metropolitana", "Puente Alto", "CESFAM Sur", "4", "Valparaiso", "Vina del Mar", "CESFAM Mar")
        Sql("Data/Informacion.mdb", "INSERT INTO sistemausuario VALUES (?,?,?,?)", "10", "Ana Perez", "11111111-1", "clave1")
    End Sub

    ''' <summary>A new folder that INTEGRA_CENTRAL points at, holding the given lines.</summary>
    Public Function Central(consultorios() As String, usuarios() As String) As String
        Dim carpeta = NuevaCarpeta()
        File.WriteAllLines(Path.Combine(carpeta, "consultorios.txt"), consultorios)
        File.WriteAllLines(Path.Combine(carpeta, "usuarios.txt"), usuarios)
        Environment.SetEnvironmentVariable("INTEGRA_CENTRAL", carpeta)
        Return carpeta
    End Function

    Public Function NuevaCarpeta() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    End Function

    ''' <summary>Runs sql on a database beside the program, its values as parameters.</summary>
    Public Function Sql(archivo As String, texto As String, ParamArray valores() As Object) As DataTable
        Using conexion As New SqliteConnection("Data Source=" & Path.Combine(Base, archivo))
            conexion.Open()
            Using comando As New SqliteCommand(texto, conexion)
                For Each valor In valores
                    comando.Parameters.AddWithValue(Nothing, valor)
                Next
                Dim tabla As New DataTable
                tabla.Load(comando.ExecuteReader())
                Return tabla
            End Using
        End Using
    End Function

    Public Function Textos(lista As ComboBox) As String()
        Return lista.Items.Cast(Of Object)().Select(Function(i) lista.GetItemText(i)).ToArray()
    End Function

    ''' <summary>Drops the folder on the form, as Windows Forms raises a drop.</summary>
    Public Sub Soltar(forma As Form, carpeta As String)
        Dim datos As New DataObject(DataFormats.FileDrop, New String() {carpeta})
        Lanzar(forma, "OnDragDrop", New DragEventArgs(datos, 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
    End Sub

    ''' <summary>Whether the box takes the key, as Windows Forms asks it.</summary>
    Public Function Acepta(caja As TextBox, tecla As Char) As Boolean
        Dim evento As New KeyPressEventArgs(tecla)
        Lanzar(caja, "OnKeyPress", evento)
        Return Not evento.Handled
    End Function

    Private Sub Lanzar(control As Control, metodo As String, evento As EventArgs)
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {evento})
    End Sub

End Module
