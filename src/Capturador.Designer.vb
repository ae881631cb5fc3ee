<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Capturador
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Capturador))
        Me.lb_usuario = New System.Windows.Forms.Label()
        Me.ss_estatus = New System.Windows.Forms.StatusStrip()
        Me.lb_enviar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pb_progreso = New System.Windows.Forms.ToolStripProgressBar()
        Me.lbl_conteo = New System.Windows.Forms.Label()
        Me.lb_estatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_estatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'lb_usuario
        '
        Me.lb_usuario.BackColor = System.Drawing.Color.SteelBlue
        Me.lb_usuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_usuario.ForeColor = System.Drawing.Color.White
        Me.lb_usuario.Location = New System.Drawing.Point(0, 0)
        Me.lb_usuario.Name = "lb_usuario"
        Me.lb_usuario.Size = New System.Drawing.Size(373, 21)
        Me.lb_usuario.TabIndex = 2
        Me.lb_usuario.Text = "Usuario:"
        Me.lb_usuario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ss_estatus
        '
        Me.ss_estatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lb_estatus, Me.lb_enviar, Me.pb_progreso})
        Me.ss_estatus.Location = New System.Drawing.Point(0, 150)
        Me.ss_estatus.Name = "ss_estatus"
        Me.ss_estatus.Size = New System.Drawing.Size(371, 22)
        Me.ss_estatus.TabIndex = 3
        Me.ss_estatus.Text = "StatusStrip1"
        '
        'lb_enviar
        '
        Me.lb_enviar.AutoSize = False
        Me.lb_enviar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lb_enviar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lb_enviar.IsLink = True
        Me.lb_enviar.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.lb_enviar.Name = "lb_enviar"
        Me.lb_enviar.Size = New System.Drawing.Size(60, 17)
        Me.lb_enviar.Text = "Enviar"
        Me.lb_enviar.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'pb_progreso
        '
        Me.pb_progreso.Margin = New System.Windows.Forms.Padding(0, 3, 1, 3)
        Me.pb_progreso.Name = "pb_progreso"
        Me.pb_progreso.Size = New System.Drawing.Size(90, 16)
        Me.pb_progreso.Visible = False
        '
        'lbl_conteo
        '
        Me.lbl_conteo.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lbl_conteo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_conteo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_conteo.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lbl_conteo.Location = New System.Drawing.Point(0, 129)
        Me.lbl_conteo.Name = "lbl_conteo"
        Me.lbl_conteo.Size = New System.Drawing.Size(373, 21)
        Me.lbl_conteo.TabIndex = 4
        '
        'lb_estatus
        '
        Me.lb_estatus.AutoSize = False
        Me.lb_estatus.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lb_estatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lb_estatus.Name = "lb_estatus"
        Me.lb_estatus.Size = New System.Drawing.Size(203, 17)
        Me.lb_estatus.Text = "Estatus"
        Me.lb_estatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Capturador
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Global.Capturador.My.Resources.Resources.logo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(371, 172)
        Me.Controls.Add(Me.lbl_conteo)
        Me.Controls.Add(Me.ss_estatus)
        Me.Controls.Add(Me.lb_usuario)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.MaximizeBox = False
        Me.Name = "Capturador"
        Me.Text = "RetiDiag - Capturador"
        Me.ss_estatus.ResumeLayout(False)
        Me.ss_estatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_usuario As System.Windows.Forms.Label
    Friend WithEvents ss_estatus As System.Windows.Forms.StatusStrip
    Friend WithEvents pb_progreso As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lb_enviar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_conteo As System.Windows.Forms.Label
    Friend WithEvents lb_estatus As System.Windows.Forms.ToolStripStatusLabel

End Class
