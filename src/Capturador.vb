Imports System.IO
Imports System.Data.OleDb
Imports clsIntegra
Imports System.Configuration
Imports System.Net.NetworkInformation
Imports Microsoft.VisualBasic.FileIO

Public Class Capturador

    Dim Examen As clsIntegra.Examen
    Dim Proceso As Boolean = False

    Private Sub Capturador_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' Only the first dropped item is considered, and it is processed only when it is a directory.
    ''' Any other drop is ignored silently.
    ''' </summary>
    Private Sub Capturador_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' Maneja eventos de arrastre de archivos a la aplicación.
        ' En este caso se espera una carpeta con nombre el identificador del paciente.
        ' Además de las imágenes de examen de un paciente.

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            ' Se carga la información de los archivos arrastrados.
            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            '  --Aqui solo se permite que me arrastren una carpeta-->
            If CBool(FileAttributes.Directory And File.GetAttributes(MyFiles(0))) Then
                ' Se declara un objeto archivo.
                Dim archivo As FileInfo
                ' Se declara un objeto carpeta.
                Dim carpeta As DirectoryInfo
                ' Se declara un objeto archivosImagen como colección.
                Dim archivosImágen() As FileInfo
                ' Se declara un objeto formulario Informacion
                Dim formulario As Informacion
                ' Se inicializa el objeto formulario.
                formulario = New Informacion
                ' Se inicializa el objeto directorio con el elemento seleccionado.
                carpeta = New DirectoryInfo(MyFiles(0))
                ' Éste proceso carga las bases de datos para la captura.
                lb_estatus.Text = "Capturando Datos"
                '  -- recuperar datos --
                cargaDatos(carpeta, formulario)
                ' Ésta opción abre el formulario de captura de información.
                Select Case formulario.ShowDialog(Me)
                    ' Cancelling returns before any file is touched, so an existing retidiag.ini
                    ' and the images stay as they were.
                    Case Windows.Forms.DialogResult.Cancel
                        lb_estatus.Text = "Esperando"
                        Return
                End Select
                '  -- guardar datos --
                If System.IO.File.Exists(carpeta.FullName & "\retidiag.ini") = True Then
                    ' The record file is deleted before the images are listed, so retidiag.ini is
                    ' not among the files passed to resizeImage. The delete also matters because
                    ' guardaDatos appends: if the old file stayed, cargaDatos would keep reading its
                    ' first 13 lines on the next drop.
                    System.IO.File.Delete(carpeta.FullName & "\retidiag.ini")
                End If
                '  -- copiar imagen --
                Dim x As String
                ' Tmp is emptied before and after processing, so it only holds copies for the
                ' current patient.
                For Each x In My.Computer.FileSystem.GetFiles _
                                (System.AppDomain.CurrentDomain.BaseDirectory & "Tmp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                    File.Delete(x)
                Next
                Dim numero As Integer
                Dim imagen As String
                Dim origen As String
                ' GetFiles returns every file left in the folder. Each image is numbered from 1 in
                ' the order returned; a file that is not an image, such as Thumbs.db, is skipped.
                archivosImágen = carpeta.GetFiles()
                numero = 0
                For Each archivo In archivosImágen
                    origen = archivo.FullName
                    imagen = System.AppDomain.CurrentDomain.BaseDirectory & "Tmp\" & archivo.Name
                    lb_estatus.Text = "Comprimiendo imagenes"
                    Try
                        resizeImage(origen, imagen, 100)
                    Catch ex As ArgumentException
                        Continue For
                    End Try
                    numero = numero + 1
                    lb_estatus.Text = "Grabando paciente"
                    ' The target database is chosen by Declaraciones.pacienteid, not by the
                    ' dropped folder's name.
                    grabarImagenes(numero, imagen)
                Next
                e.Effect = DragDropEffects.None
                ' -- guardar datos --
                guardaDatos(carpeta, formulario)
                For Each x In My.Computer.FileSystem.GetFiles _
                                (System.AppDomain.CurrentDomain.BaseDirectory & "Tmp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                    File.Delete(x)
                Next
                lb_estatus.Text = "Esperando"
                archivo = Nothing
                MsgBox("Datos capturados correctamente.", MsgBoxStyle.Information, "Ficha Paciente")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills cb_fondo with the values Nunca and 1 to 10, defaulting to Nunca. It then loads the
    ''' form from retidiag.ini if that file exists. The file must hold at least 13 lines, or the
    ''' indexing below throws.
    ''' </summary>
    Private Sub cargaDatos(ByVal carpeta As DirectoryInfo, ByVal formulario As Informacion)
        '  ---carga datos-----
        formulario.cb_fondo.Items.Clear()
        Dim tablafondo As DataTable
        Dim filafondo As DataRow
        tablafondo = New DataTable("Tabla")
        tablafondo.Columns.Add("Valor")
        tablafondo.Columns.Add("Descripcion")
        filafondo = tablafondo.NewRow()
        filafondo("Valor") = "Nunca"
        filafondo("Descripcion") = "Nunca"
        tablafondo.Rows.Add(filafondo)
        filafondo = tablafondo.NewRow()
        filafondo("Valor") = "1"
        filafondo("Descripcion") = "1 Año"
        tablafondo.Rows.Add(filafondo)
        For i = 2 To 10
            filafondo = tablafondo.NewRow()
            filafondo("Valor") = i.ToString()
            filafondo("Descripcion") = i.ToString() & " Años"
            tablafondo.Rows.Add(filafondo)
        Next
        formulario.cb_fondo.DataSource = tablafondo
        formulario.cb_fondo.ValueMember = "Valor"
        formulario.cb_fondo.DisplayMember = "Descripcion"
        formulario.cb_fondo.SelectedValue = "Nunca"
        '  --recupera datos---
        Dim lineas() As String
        If System.IO.File.Exists(carpeta.FullName & "\retidiag.ini") = True Then
            lineas = IO.File.ReadAllLines(carpeta.FullName & "\retidiag.ini")
            formulario.in_rut.Text = lineas(0)
            formulario.in_nombres.Text = lineas(1)
            formulario.in_paterno.Text = lineas(2)
            formulario.in_materno.Text = lineas(3)
            formulario.in_edad.Text = lineas(4)
            formulario.in_telefono.Text = lineas(5)
            formulario.in_añosdiabetes.Text = lineas(6)
            formulario.ck_usoinsulina.Checked = CBool(lineas(7))
            formulario.in_hba1c.Text = lineas(8)
            formulario.in_antecedentes.Text = lineas(9)
            ' Only selects an item when the stored text matches one of the Valor strings above,
            ' such as Nunca or 7.
            formulario.cb_fondo.SelectedValue = lineas(10)
            formulario.in_correo.Text = lineas(11)
            formulario.in_observaciones.Text = lineas(12)
        End If
    End Sub

    ''' <summary>
    ''' Writes the 13 fields in exactly the order cargaDatos reads them back, one per line. The
    ''' checkbox is written as True or False so that CBool can parse it. A field whose text contains
    ''' a line break would shift every later line. The caller must delete the file first, because
    ''' every line is appended.
    ''' </summary>
    Private Sub guardaDatos(ByVal carpeta As DirectoryInfo, ByVal formulario As Informacion)
        '  --guarda datos-------
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_rut.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_nombres.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_paterno.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_materno.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_edad.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_telefono.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_añosdiabetes.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.ck_usoinsulina.Checked & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_hba1c.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_antecedentes.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.cb_fondo.SelectedValue & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_correo.Text & vbNewLine)
        System.IO.File.AppendAllText(carpeta.FullName & "\retidiag.ini", formulario.in_observaciones.Text & vbNewLine)
        '  ------------------------
    End Sub

    Private Sub Capturador_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole compressed image into memory and inserts it into diagnosticofichaarchivo
    ''' with its sequence number.
    ''' </summary>
    Private Sub grabarImagenes(ByVal numero As Integer, ByVal imagen As String)
        '  --recupera imagen---
        Dim str As FileStream
        Dim archivo_bin As Byte()
        str = New FileStream(imagen, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        ' Byte(n - 1) allocates exactly n bytes. For an empty file this is Byte(-1), an empty
        ' array.
        archivo_bin = New Byte(str.Length - 1) {}
        str.Read(archivo_bin, 0, System.Convert.ToInt32(str.Length))
        '  --realizar grabacion---
        Dim cm As OleDbCommand
        Dim cn As OleDbConnection
        Dim str_insert As String
        cn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.AppDomain.CurrentDomain.BaseDirectory & "Process\" & Declaraciones.pacienteid & ".mdb;")
        str_insert = "INSERT INTO diagnosticofichaarchivo (arc_nnumero, arc_iarchivo) VALUES (?,?) "
        cm = New OleDbCommand(str_insert, cn)        'instanciamos cm 
        cm.Parameters.Add("@arc_nnumero", OleDbType.Integer, 100).Value = numero
        cm.Parameters.Add("@arc_iarchivo", OleDbType.Binary, System.Convert.ToInt32(str.Length)).Value = archivo_bin
        Try
            cn.Open()                                    'abre conex
            cm.ExecuteNonQuery()                         ' ejecutar el comando
        Finally
            cn.Close()
            '  -------------------------
            str.Close()
        End Try
    End Sub

    Public Sub resizeImage(ByVal imagenOrigen As String, ByVal imagenDestino As String, ByVal porcentaje As Double)
        Dim imgOriginal As Bitmap = New Bitmap(imagenOrigen)
        Dim alto, ancho As Integer
        ' Each size is scaled by porcentaje percent and rounded when assigned to Integer. At 100
        ' the factor is 1.0, so a 3000x2000 photo stays 3000x2000 and is only re-encoded as JPEG.
        ' At 50 a 1001-pixel width becomes 500.5, which rounds to 500.
        ancho = imgOriginal.Width * (porcentaje * 0.01)
        alto = imgOriginal.Height * (porcentaje * 0.01)
        Dim img As Image = New Bitmap(ancho, alto)
        Dim g As Graphics
        g = Graphics.FromImage(img)
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(imgOriginal, New Rectangle(0, 0, ancho, alto), New Rectangle(0, 0, imgOriginal.Width, imgOriginal.Height), GraphicsUnit.Pixel)
        g.Dispose()
        ' The source bitmap is disposed before the save, because GDI+ keeps the source file open
        ' until then. Disposing it first lets the destination path be the same file as the source.
        imgOriginal.Dispose()
        'Guardamos la imagen
        ' Through a managed stream, so the path is taken as the program's other file calls take it.
        Using destino As New FileStream(imagenDestino, FileMode.Create)
            img.Save(destino, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        img.Dispose()
    End Sub

    Private Sub lb_enviar_Click(sender As Object, e As EventArgs) Handles lb_enviar.Click
        Dim respuesta As MsgBoxResult
        respuesta = MsgBox("¿Desea sincronizar los datos con la central?", MsgBoxStyle.YesNo, "Sincronización")
        If respuesta = MsgBoxResult.No Then
            Return
        End If
        '  --------------------------
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Sin conexion a internet disponible.", MsgBoxStyle.Critical, "Sincronización")
            Return
        End If
        '  ------------------------
        Dim carpeta As DirectoryInfo
        carpeta = New DirectoryInfo(System.AppDomain.CurrentDomain.BaseDirectory & "Process\")
        Dim archivosMdb() As FileInfo
        archivosMdb = carpeta.GetFiles("*.mdb")
        '  -- verifica se existan archivos --
        If carpeta.GetFiles("*.mdb").Length() = 0 Then
            MsgBox("No existen datos para enviar.", MsgBoxStyle.Critical, "Sincronización")
            Return
        End If
        '  -- crea barra de estado --
        pb_progreso.Minimum = 0
        ' The bar starts at 1 and is only moved to Maximum after all files are sent.
        pb_progreso.Maximum = carpeta.GetFiles("*.mdb").Length
        pb_progreso.Step = 1
        pb_progreso.Value = 1
        pb_progreso.Visible = True
        '  -- Contador de procesos --
        Dim x As Integer = 0
        lbl_conteo.Text = ""
        ' -- obtener datos de c/u de los archivos en consultorio --
        Dim archivoMdb As FileInfo
        Dim enviados As New List(Of FileInfo)
        For Each archivoMdb In archivosMdb

            '  --   crea la conexion   --
            Dim cm As OleDbCommand
            Dim cm_imagen As OleDbCommand
            Dim cn As OleDbConnection
            Dim da As OleDbDataAdapter
            Dim da_imagen As OleDbDataAdapter
            Dim objDiagnostico As clsIntegra.Diagnostico
            '  -- Se declara un objeto para capturar imágenes del paciente.--
            Dim imagenxexamen As ImgExamen
            Dim imagenes As List(Of ImgExamen)
            '  --   crea el dataset  --
            Dim ds As DataSet
            Dim ds_imagen As DataSet
            Dim dt As DataTable
            Dim dt_imagen As DataTable
            Dim nombretabla As String
            Dim comando As String
            Dim comando_imagen As String
            Dim conex As String
            Dim nombre_tabla_imagen As String
            Dim id_imagen As Guid
            Dim frente As String

            lbl_conteo.Refresh()
            x = x + 1

            Me.lb_estatus.Text = "Procesando :" & x & "  de  " & carpeta.GetFiles("*.mdb").Length()

            lbl_conteo.Refresh()
            Me.Refresh()
            '  -- examen ---
            nombretabla = "diagnosticoficha"
            comando = "SELECT * FROM diagnosticoficha "
            conex = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & archivoMdb.FullName & ";"
            ds = New DataSet
            cn = New OleDbConnection(conex)
            '  -- imagen  --
            nombre_tabla_imagen = "diagnosticofichaarchivo"
            comando_imagen = "SELECT * FROM diagnosticofichaarchivo "
            ds_imagen = New DataSet
            '  --   declaracion, paso 2    --
            objDiagnostico = New clsIntegra.Diagnostico
            Examen = New clsIntegra.Examen
            imagenes = New List(Of ImgExamen)

            '  --   crea la conexion, paso 3   --
            cn.Open()
            cm = New OleDbCommand(comando, cn)
            da = New OleDbDataAdapter(cm)
            da.Fill(ds, nombretabla)
            dt = ds.Tables(0)
            '  -- imagen  --
            cm_imagen = New OleDbCommand(comando_imagen, cn)
            da_imagen = New OleDbDataAdapter(cm_imagen)
            da_imagen.Fill(ds_imagen, nombre_tabla_imagen)
            dt_imagen = ds_imagen.Tables(0)
            '  -- Identificador del ExamenId único --
            Dim ExamenId As System.Guid
            ' One ExamenId is generated per database file, and every row in that file shares it.
            ExamenId = System.Guid.NewGuid()
            Dim Key As String = ssg.DesEncriptar(ConfigurationSettings.AppSettings("UgB1AHQAYQA=").ToString())

            ' -- Asigna valores de imagen de examen --
            For Each fila_imagen As DataRow In dt_imagen.Rows
                ' -- Crea el objeto identificador unico de imagen --
                id_imagen = System.Guid.NewGuid()
                imagenxexamen = New ImgExamen
                ' The image id is the new GUID, then the current time text with dashes, spaces and
                ' colons removed, then the tick count. The time part follows the current culture's
                ' date format, its slashes removed too, since the id names a file below.
                frente = id_imagen.ToString() & DateTime.Now.ToString.Replace("-", "").Replace(" ", "").Replace(":", "").Replace("/", "").Trim() & DateTime.Now.Ticks.ToString()
                imagenxexamen.IdImagen = frente
                imagenxexamen.Imagen = fila_imagen("arc_iarchivo")

                imagenes.Add(imagenxexamen)

                ' -- Construye la imagen de acuerdo al byte recuperado de access --
                Dim ms As New MemoryStream(imagenxexamen.Imagen)
                Dim bmpt As Image = Image.FromStream(ms)
                ' Key is used as a plain path prefix, so it must end with a separator for the JPEG
                ' to land inside a folder. The same value is listed for deletion after the upload
                ' loop.
                Dim direccion As String = Key & frente & ".jpg"
                bmpt.Save(direccion, System.Drawing.Imaging.ImageFormat.Jpeg)
                bmpt.Dispose()
                ms.Dispose()

                frente = Nothing
                imagenxexamen = Nothing

            Next
            '  ---------------paso 4 for each------------
            For Each fila As DataRow In dt.Rows

                '  pasar todos los valores row(x)
                '  paso 5
                Examen.IdExamen = ExamenId.ToString
                Examen.Consultorio = Convert.ToInt64(fila("fic_uconsultorioid"))
                Examen.Fecha = Convert.ToDateTime(fila("fic_dfecha"))
                Examen.Rut = Convert.ToString(fila("fic_srut"))
                Examen.Nombres = Convert.ToString(fila("fic_snombres"))
                Examen.ApellidoPaterno = Convert.ToString(fila("fic_spaterno"))
                Examen.ApellidoMaterno = Convert.ToString(fila("fic_smaterno"))
                Examen.Edad = Convert.ToDecimal(fila("fic_nedad"))
                Examen.Telefono = Convert.ToString(fila("fic_stelefono"))
                Examen.TiempoDiabete = Convert.ToDecimal(fila("fic_ndiabetes"))
                Examen.Insulina = Convert.ToBoolean(fila("fic_binsulina"))
                Examen.Hba1c = Convert.ToString(fila("fic_shba1c"))
                Examen.Antecedente = Convert.ToString(fila("fic_santecedentes"))
                Examen.Fondo = Convert.ToString(fila("fic_sfondo"))
                Examen.Correo = Convert.ToString(fila("fic_scorreo"))
                Examen.Tecnologo = Convert.ToString(fila("fic_utecnologoid"))
                Examen.FechaTecnologo = DateTime.Now
                Examen.ObservacionTecnologo = Convert.ToString(fila("fic_sobservacionestecnologo"))
            Next

            ' Only a database that the central took is deleted below.
            If objDiagnostico.Sincron(Examen, imagenes) Then
                enviados.Add(archivoMdb)
            End If

            cn.Close()
            imagenes = Nothing
            Examen = Nothing
            objDiagnostico = Nothing
        Next
        ' The success message needs every database sent.
        Proceso = enviados.Count = archivosMdb.Length

        '  Borrar los archivos partitivos
        If archivosMdb.Length > 0 Then
            ' A database that was not sent stays, to be sent again.
            For Each archivoMdb In enviados
                File.Delete(archivoMdb.FullName)
            Next
        End If
        '  -- pasos 9 termina el for each --
        pb_progreso.Value = pb_progreso.Maximum
        lb_estatus.Text = "Esperando"

        '    -------------------------------------------
        '     ------- Borrar los JPG ----
        '    ----------------------------------------
        Dim ArchivosJPG As String() = Directory.GetFiles(ssg.DesEncriptar(ConfigurationSettings.AppSettings("UgB1AHQAYQA=").ToString()), "*.jpg")
        Dim Archivo As String

        For Each Archivo In ArchivosJPG
            File.Delete(Archivo)
        Next

        If Proceso = True Then
            MsgBox("Datos enviados exitosamente.", MsgBoxStyle.Information, "Sincronización")
        Else
            MsgBox("La informacion no se Sincronizo favor vuelva a reintentar.", MsgBoxStyle.Information, "Sincronización")
        End If
    End Sub

    ''' <summary>
    ''' Returns the physical address of the last adapter enumerated, followed by the current time
    ''' with separators removed. With no adapters, only the time text is returned.
    ''' </summary>
    Public Function GetName() As String

        Dim nics = NetworkInterface.GetAllNetworkInterfaces()

        Dim name As String = ""
        Dim time As String = ""

        For Each adapter As NetworkInterface In nics


            Dim address = adapter.GetPhysicalAddress()
            ' Overwritten on every pass, so only the last adapter's address remains.
            name = address.ToString()

        Next

        '  -- Retorna tecnologoid --
        time = DateTime.Now.ToString.Replace("-", "").Replace(" ", "").Replace(":", "").Trim()

        name = name & time

        Return name

    End Function

    Private Sub Capturador_DragEnter1(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            '  -- permite efectos arrastre en carpeta --
            e.Effect = DragDropEffects.All
        End If
    End Sub

 
    Private Sub Capturador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Top = 0
    ' Places the form at the top-right corner of the primary monitor.
    Me.Left = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width - Me.Width
    ' The user and clinic text is cut to 60 characters to fit the label.
    lb_usuario.Text = Microsoft.VisualBasic.Left("Usuario: " & Declaraciones.tecnologonombre & "     Consultorio: " & Declaraciones.consultorionombre, 60)
        lb_estatus.Text = "Esperando"

    End Sub
End Class
