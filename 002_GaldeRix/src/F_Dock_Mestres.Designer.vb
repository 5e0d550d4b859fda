<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Dock_Mestres
    Inherits GaldeRix.F_ToolWindow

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Dock_Mestres))
        Me.M_Dock_Mestres = New System.Windows.Forms.MenuStrip()
        Me.M_CONFIG_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_UsuarisD = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_PerfilsD = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ConnexionsD = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ConsultesD = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ExeConsultes_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Exit_D = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_AgrupacionsD = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Dock_Mestres.SuspendLayout()
        Me.SuspendLayout()
        '
        'M_Dock_Mestres
        '
        Me.M_Dock_Mestres.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.M_Dock_Mestres.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_CONFIG_D, Me.M_UsuarisD, Me.M_PerfilsD, Me.M_ConnexionsD, Me.M_ConsultesD, Me.M_AgrupacionsD, Me.M_ExeConsultes_D, Me.M_Exit_D})
        Me.M_Dock_Mestres.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.M_Dock_Mestres.Location = New System.Drawing.Point(0, 0)
        Me.M_Dock_Mestres.Name = "M_Dock_Mestres"
        Me.M_Dock_Mestres.Size = New System.Drawing.Size(229, 313)
        Me.M_Dock_Mestres.TabIndex = 0
        '
        'M_CONFIG_D
        '
        Me.M_CONFIG_D.Image = CType(resources.GetObject("M_CONFIG_D.Image"), System.Drawing.Image)
        Me.M_CONFIG_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_CONFIG_D.Name = "M_CONFIG_D"
        Me.M_CONFIG_D.Size = New System.Drawing.Size(222, 36)
        Me.M_CONFIG_D.Text = "Config"
        '
        'M_UsuarisD
        '
        Me.M_UsuarisD.Image = CType(resources.GetObject("M_UsuarisD.Image"), System.Drawing.Image)
        Me.M_UsuarisD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_UsuarisD.Name = "M_UsuarisD"
        Me.M_UsuarisD.Size = New System.Drawing.Size(222, 36)
        Me.M_UsuarisD.Text = "Usuaris"
        '
        'M_PerfilsD
        '
        Me.M_PerfilsD.Image = CType(resources.GetObject("M_PerfilsD.Image"), System.Drawing.Image)
        Me.M_PerfilsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_PerfilsD.Name = "M_PerfilsD"
        Me.M_PerfilsD.Size = New System.Drawing.Size(222, 36)
        Me.M_PerfilsD.Text = "Perfils"
        '
        'M_ConnexionsD
        '
        Me.M_ConnexionsD.Image = CType(resources.GetObject("M_ConnexionsD.Image"), System.Drawing.Image)
        Me.M_ConnexionsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_ConnexionsD.Name = "M_ConnexionsD"
        Me.M_ConnexionsD.Size = New System.Drawing.Size(222, 36)
        Me.M_ConnexionsD.Text = "Connexions"
        '
        'M_ConsultesD
        '
        Me.M_ConsultesD.Image = CType(resources.GetObject("M_ConsultesD.Image"), System.Drawing.Image)
        Me.M_ConsultesD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_ConsultesD.Name = "M_ConsultesD"
        Me.M_ConsultesD.Size = New System.Drawing.Size(222, 36)
        Me.M_ConsultesD.Text = "Consultes"
        '
        'M_ExeConsultes_D
        '
        Me.M_ExeConsultes_D.Image = CType(resources.GetObject("M_ExeConsultes_D.Image"), System.Drawing.Image)
        Me.M_ExeConsultes_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_ExeConsultes_D.Name = "M_ExeConsultes_D"
        Me.M_ExeConsultes_D.Size = New System.Drawing.Size(222, 36)
        Me.M_ExeConsultes_D.Text = "Executar Consultes"
        '
        'M_Exit_D
        '
        Me.M_Exit_D.Image = CType(resources.GetObject("M_Exit_D.Image"), System.Drawing.Image)
        Me.M_Exit_D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_Exit_D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.M_Exit_D.Name = "M_Exit_D"
        Me.M_Exit_D.Size = New System.Drawing.Size(222, 36)
        Me.M_Exit_D.Text = "Sortir"
        '
        'M_AgrupacionsD
        '
        Me.M_AgrupacionsD.Image = CType(resources.GetObject("M_AgrupacionsD.Image"), System.Drawing.Image)
        Me.M_AgrupacionsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.M_AgrupacionsD.Name = "M_AgrupacionsD"
        Me.M_AgrupacionsD.Size = New System.Drawing.Size(222, 36)
        Me.M_AgrupacionsD.Text = "Agrupacions"
        '
        'F_Dock_Mestres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(229, 573)
        Me.Controls.Add(Me.M_Dock_Mestres)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.M_Dock_Mestres
        Me.Name = "F_Dock_Mestres"
        Me.TabText = "Mestres"
        Me.Text = "Mestres"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.M_Dock_Mestres.ResumeLayout(False)
        Me.M_Dock_Mestres.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents M_Dock_Mestres As System.Windows.Forms.MenuStrip
    Friend WithEvents M_Exit_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ExeConsultes_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_UsuarisD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_PerfilsD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ConsultesD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ConnexionsD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_CONFIG_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_AgrupacionsD As System.Windows.Forms.ToolStripMenuItem
End Class
