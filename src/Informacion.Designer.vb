<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Informacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Informacion))
        Me.lb_nombres = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.in_nombres = New System.Windows.Forms.TextBox()
        Me.in_edad = New System.Windows.Forms.TextBox()
        Me.in_telefono = New System.Windows.Forms.TextBox()
        Me.in_añosdiabetes = New System.Windows.Forms.TextBox()
        Me.in_correo = New System.Windows.Forms.TextBox()
        Me.ck_usoinsulina = New System.Windows.Forms.CheckBox()
        Me.in_rut = New System.Windows.Forms.TextBox()
        Me.in_paterno = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.in_materno = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bo_procesar = New System.Windows.Forms.Button()
        Me.bo_cancelar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.in_observaciones = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.in_hba1c = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.in_antecedentes = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cb_fondo = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lb_nombres
        '
        Me.lb_nombres.AutoSize = True
        Me.lb_nombres.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_nombres.ForeColor = System.Drawing.Color.White
        Me.lb_nombres.Location = New System.Drawing.Point(14, 38)
        Me.lb_nombres.Name = "lb_nombres"
        Me.lb_nombres.Size = New System.Drawing.Size(65, 14)
        Me.lb_nombres.TabIndex = 0
        Me.lb_nombres.Text = "Nombres (*)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(14, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Edad (*)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(14, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rut (*)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(14, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Telefono"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(14, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Años Diabetes"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(14, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 14)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Correo Electronico"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(14, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 14)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Usa Insulina"
        '
        'in_nombres
        '
        Me.in_nombres.Location = New System.Drawing.Point(167, 33)
        Me.in_nombres.MaxLength = 200
        Me.in_nombres.Name = "in_nombres"
        Me.in_nombres.Size = New System.Drawing.Size(320, 20)
        Me.in_nombres.TabIndex = 2
        '
        'in_edad
        '
        Me.in_edad.Location = New System.Drawing.Point(167, 110)
        Me.in_edad.MaxLength = 3
        Me.in_edad.Name = "in_edad"
        Me.in_edad.Size = New System.Drawing.Size(30, 20)
        Me.in_edad.TabIndex = 5
        '
        'in_telefono
        '
        Me.in_telefono.Location = New System.Drawing.Point(167, 135)
        Me.in_telefono.MaxLength = 50
        Me.in_telefono.Name = "in_telefono"
        Me.in_telefono.Size = New System.Drawing.Size(117, 20)
        Me.in_telefono.TabIndex = 6
        '
        'in_añosdiabetes
        '
        Me.in_añosdiabetes.Location = New System.Drawing.Point(167, 160)
        Me.in_añosdiabetes.MaxLength = 3
        Me.in_añosdiabetes.Name = "in_añosdiabetes"
        Me.in_añosdiabetes.Size = New System.Drawing.Size(30, 20)
        Me.in_añosdiabetes.TabIndex = 7
        '
        'in_correo
        '
        Me.in_correo.Location = New System.Drawing.Point(167, 287)
        Me.in_correo.MaxLength = 150
        Me.in_correo.Name = "in_correo"
        Me.in_correo.Size = New System.Drawing.Size(320, 20)
        Me.in_correo.TabIndex = 9
        '
        'ck_usoinsulina
        '
        Me.ck_usoinsulina.AutoSize = True
        Me.ck_usoinsulina.Location = New System.Drawing.Point(167, 187)
        Me.ck_usoinsulina.Name = "ck_usoinsulina"
        Me.ck_usoinsulina.Size = New System.Drawing.Size(15, 14)
        Me.ck_usoinsulina.TabIndex = 8
        Me.ck_usoinsulina.UseVisualStyleBackColor = True
        '
        'in_rut
        '
        Me.in_rut.Location = New System.Drawing.Point(167, 8)
        Me.in_rut.MaxLength = 12
        Me.in_rut.Name = "in_rut"
        Me.in_rut.Size = New System.Drawing.Size(117, 20)
        Me.in_rut.TabIndex = 0
        '
        'in_paterno
        '
        Me.in_paterno.Location = New System.Drawing.Point(167, 58)
        Me.in_paterno.MaxLength = 200
        Me.in_paterno.Name = "in_paterno"
        Me.in_paterno.Size = New System.Drawing.Size(320, 20)
        Me.in_paterno.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(14, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 14)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Apellido Paterno (*)"
        '
        'in_materno
        '
        Me.in_materno.Location = New System.Drawing.Point(167, 84)
        Me.in_materno.MaxLength = 200
        Me.in_materno.Name = "in_materno"
        Me.in_materno.Size = New System.Drawing.Size(320, 20)
        Me.in_materno.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(14, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 14)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Apellido Materno"
        '
        'bo_procesar
        '
        Me.bo_procesar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bo_procesar.Location = New System.Drawing.Point(140, 339)
        Me.bo_procesar.Name = "bo_procesar"
        Me.bo_procesar.Size = New System.Drawing.Size(102, 25)
        Me.bo_procesar.TabIndex = 10
        Me.bo_procesar.Text = "Procesar"
        Me.bo_procesar.UseVisualStyleBackColor = False
        '
        'bo_cancelar
        '
        Me.bo_cancelar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bo_cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bo_cancelar.Location = New System.Drawing.Point(285, 339)
        Me.bo_cancelar.Name = "bo_cancelar"
        Me.bo_cancelar.Size = New System.Drawing.Size(102, 25)
        Me.bo_cancelar.TabIndex = 11
        Me.bo_cancelar.Text = "Cancelar"
        Me.bo_cancelar.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(14, 319)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 14)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Observaciones"
        '
        'in_observaciones
        '
        Me.in_observaciones.Location = New System.Drawing.Point(167, 314)
        Me.in_observaciones.MaxLength = 255
        Me.in_observaciones.Name = "in_observaciones"
        Me.in_observaciones.Size = New System.Drawing.Size(320, 20)
        Me.in_observaciones.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(14, 212)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 14)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "HbA1c"
        '
        'in_hba1c
        '
        Me.in_hba1c.Location = New System.Drawing.Point(167, 206)
        Me.in_hba1c.MaxLength = 3
        Me.in_hba1c.Name = "in_hba1c"
        Me.in_hba1c.Size = New System.Drawing.Size(30, 20)
        Me.in_hba1c.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(14, 236)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(149, 14)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Antecedentes Oftalmologicos"
        '
        'in_antecedentes
        '
        Me.in_antecedentes.Location = New System.Drawing.Point(167, 233)
        Me.in_antecedentes.MaxLength = 255
        Me.in_antecedentes.Name = "in_antecedentes"
        Me.in_antecedentes.Size = New System.Drawing.Size(320, 20)
        Me.in_antecedentes.TabIndex = 33
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(14, 262)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 14)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Ultimo Fondo de Ojo"
        '
        'cb_fondo
        '
        Me.cb_fondo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_fondo.FormattingEnabled = True
        Me.cb_fondo.Items.AddRange(New Object() {"Nunca", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cb_fondo.Location = New System.Drawing.Point(167, 259)
        Me.cb_fondo.Name = "cb_fondo"
        Me.cb_fondo.Size = New System.Drawing.Size(75, 21)
        Me.cb_fondo.TabIndex = 36
        '
        'Informacion
        '
        Me.AcceptButton = Me.bo_procesar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.CancelButton = Me.bo_cancelar
        Me.ClientSize = New System.Drawing.Size(505, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.cb_fondo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.in_antecedentes)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.in_hba1c)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.in_observaciones)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.bo_cancelar)
        Me.Controls.Add(Me.bo_procesar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.in_materno)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.in_paterno)
        Me.Controls.Add(Me.in_rut)
        Me.Controls.Add(Me.ck_usoinsulina)
        Me.Controls.Add(Me.in_correo)
        Me.Controls.Add(Me.in_añosdiabetes)
        Me.Controls.Add(Me.in_telefono)
        Me.Controls.Add(Me.in_edad)
        Me.Controls.Add(Me.in_nombres)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lb_nombres)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Informacion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ficha Paciente"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_nombres As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents in_nombres As System.Windows.Forms.TextBox
    Friend WithEvents in_edad As System.Windows.Forms.TextBox
    Friend WithEvents in_telefono As System.Windows.Forms.TextBox
    Friend WithEvents in_añosdiabetes As System.Windows.Forms.TextBox
    Friend WithEvents in_correo As System.Windows.Forms.TextBox
    Friend WithEvents ck_usoinsulina As System.Windows.Forms.CheckBox
    Friend WithEvents in_rut As System.Windows.Forms.TextBox
    Friend WithEvents in_paterno As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents in_materno As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents bo_procesar As System.Windows.Forms.Button
    Friend WithEvents bo_cancelar As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents in_observaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents in_hba1c As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents in_antecedentes As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cb_fondo As System.Windows.Forms.ComboBox
End Class
