<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.in_usuario = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.in_contraseña = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_consultorio = New System.Windows.Forms.ComboBox()
        Me.bo_cancelar = New System.Windows.Forms.Button()
        Me.bo_aceptar = New System.Windows.Forms.Button()
        Me.bo_sincronizar = New System.Windows.Forms.Button()
        Me.cb_region = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_comuna = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'in_usuario
        '
        Me.in_usuario.Location = New System.Drawing.Point(108, 15)
        Me.in_usuario.MaxLength = 12
        Me.in_usuario.Name = "in_usuario"
        Me.in_usuario.Size = New System.Drawing.Size(201, 20)
        Me.in_usuario.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(33, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Usuario"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(33, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Contraseña"
        '
        'in_contraseña
        '
        Me.in_contraseña.Location = New System.Drawing.Point(108, 40)
        Me.in_contraseña.MaxLength = 50
        Me.in_contraseña.Name = "in_contraseña"
        Me.in_contraseña.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.in_contraseña.Size = New System.Drawing.Size(201, 20)
        Me.in_contraseña.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(33, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 14)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Consultorio"
        '
        'cb_consultorio
        '
        Me.cb_consultorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_consultorio.FormattingEnabled = True
        Me.cb_consultorio.Location = New System.Drawing.Point(108, 115)
        Me.cb_consultorio.Name = "cb_consultorio"
        Me.cb_consultorio.Size = New System.Drawing.Size(201, 21)
        Me.cb_consultorio.TabIndex = 8
        '
        'bo_cancelar
        '
        Me.bo_cancelar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bo_cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bo_cancelar.Location = New System.Drawing.Point(125, 147)
        Me.bo_cancelar.Name = "bo_cancelar"
        Me.bo_cancelar.Size = New System.Drawing.Size(102, 25)
        Me.bo_cancelar.TabIndex = 13
        Me.bo_cancelar.Text = "Cancelar"
        Me.bo_cancelar.UseVisualStyleBackColor = False
        '
        'bo_aceptar
        '
        Me.bo_aceptar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bo_aceptar.Location = New System.Drawing.Point(12, 147)
        Me.bo_aceptar.Name = "bo_aceptar"
        Me.bo_aceptar.Size = New System.Drawing.Size(102, 25)
        Me.bo_aceptar.TabIndex = 12
        Me.bo_aceptar.Text = "Aceptar"
        Me.bo_aceptar.UseVisualStyleBackColor = False
        '
        'bo_sincronizar
        '
        Me.bo_sincronizar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bo_sincronizar.Location = New System.Drawing.Point(239, 147)
        Me.bo_sincronizar.Name = "bo_sincronizar"
        Me.bo_sincronizar.Size = New System.Drawing.Size(102, 25)
        Me.bo_sincronizar.TabIndex = 14
        Me.bo_sincronizar.Text = "Sincronizar"
        Me.bo_sincronizar.UseVisualStyleBackColor = False
        '
        'cb_region
        '
        Me.cb_region.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_region.FormattingEnabled = True
        Me.cb_region.Location = New System.Drawing.Point(108, 65)
        Me.cb_region.Name = "cb_region"
        Me.cb_region.Size = New System.Drawing.Size(201, 21)
        Me.cb_region.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(33, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 14)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Región"
        '
        'cb_comuna
        '
        Me.cb_comuna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_comuna.FormattingEnabled = True
        Me.cb_comuna.Location = New System.Drawing.Point(108, 90)
        Me.cb_comuna.Name = "cb_comuna"
        Me.cb_comuna.Size = New System.Drawing.Size(201, 21)
        Me.cb_comuna.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(33, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Comuna"
        '
        'Login
        '
        Me.AcceptButton = Me.bo_aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.CancelButton = Me.bo_cancelar
        Me.ClientSize = New System.Drawing.Size(353, 181)
        Me.Controls.Add(Me.cb_comuna)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cb_region)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bo_sincronizar)
        Me.Controls.Add(Me.bo_cancelar)
        Me.Controls.Add(Me.bo_aceptar)
        Me.Controls.Add(Me.cb_consultorio)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.in_contraseña)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.in_usuario)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inicio Sesion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents in_usuario As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents in_contraseña As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_consultorio As System.Windows.Forms.ComboBox
    Friend WithEvents bo_cancelar As System.Windows.Forms.Button
    Friend WithEvents bo_aceptar As System.Windows.Forms.Button
    Friend WithEvents bo_sincronizar As System.Windows.Forms.Button
    Friend WithEvents cb_region As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_comuna As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
