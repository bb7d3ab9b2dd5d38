<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrincipal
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PlanillaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EfilingMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistracionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EfileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfirmacionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlanillaMenuItem, Me.EfilingMenuItem, Me.SalirMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'PlanillaMenuItem
        '
        Me.PlanillaMenuItem.Name = "PlanillaMenuItem"
        Me.PlanillaMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.PlanillaMenuItem.Text = "PLANILLA"
        '
        'EfilingMenuItem
        '
        Me.EfilingMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistracionMenuItem, Me.EfileMenuItem, Me.ConfirmacionMenuItem})
        Me.EfilingMenuItem.Name = "EfilingMenuItem"
        Me.EfilingMenuItem.Size = New System.Drawing.Size(120, 20)
        Me.EfilingMenuItem.Text = "RADICACION ELECTRONICA"
        '
        'RegistracionMenuItem
        '
        Me.RegistracionMenuItem.Name = "RegistracionMenuItem"
        Me.RegistracionMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.RegistracionMenuItem.Text = "REGISTRACION USUARIO NUEVO"
        '
        'EfileMenuItem
        '
        Me.EfileMenuItem.Name = "EfileMenuItem"
        Me.EfileMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.EfileMenuItem.Text = "ENVIAR EFILE"
        '
        'ConfirmacionMenuItem
        '
        Me.ConfirmacionMenuItem.Name = "ConfirmacionMenuItem"
        Me.ConfirmacionMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.ConfirmacionMenuItem.Text = "BUSQUEDA DE NUMERO DE CONFIRMACION"
        '
        'SalirMenuItem
        '
        Me.SalirMenuItem.Name = "SalirMenuItem"
        Me.SalirMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.SalirMenuItem.Text = "SALIR"
        '
        'FormPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormPrincipal"
        Me.Text = "TRIBUTA"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PlanillaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EfilingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistracionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EfileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfirmacionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
