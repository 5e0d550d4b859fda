<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Principal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DockPanel = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.M_Principal = New System.Windows.Forms.MenuStrip()
        Me.M_Mestres = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Usuaris = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Perfils = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Connexions = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ConsultesM = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Agrupacions = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ExeConsultes = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Sortir = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Principal.SuspendLayout()
        Me.SuspendLayout()
        '
        'DockPanel
        '
        Me.DockPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        Me.DockPanel.Name = "DockPanel"
        Me.DockPanel.Theme = New DefaultDockTheme()
        '
        'M_Principal
        '
        Me.M_Principal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_Mestres})
        Me.M_Principal.Name = "M_Principal"
        Me.M_Mestres.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_Config, Me.M_Usuaris, Me.M_Perfils, Me.M_Connexions, Me.M_ConsultesM, Me.M_Agrupacions, Me.M_ExeConsultes, Me.M_Sortir})
        Me.M_Mestres.Text = "Mestres"
        Me.M_Config.Text = "Config"
        Me.M_Usuaris.Text = "Usuaris"
        Me.M_Perfils.Text = "Perfils"
        Me.M_Connexions.Text = "Connexions"
        Me.M_ConsultesM.Text = "Consultes"
        Me.M_Agrupacions.Text = "Agrupacions"
        Me.M_ExeConsultes.Text = "Executar Consultes"
        Me.M_Sortir.Text = "Sortir"
        '
        'F_Principal
        '
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.DockPanel)
        Me.Controls.Add(Me.M_Principal)
        Me.MainMenuStrip = Me.M_Principal
        Me.Name = "F_Principal"
        Me.Text = "GaldeRix"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.M_Principal.ResumeLayout(False)
        Me.M_Principal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents M_Principal As System.Windows.Forms.MenuStrip
    Friend WithEvents M_Mestres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Config As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Usuaris As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Perfils As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Connexions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ConsultesM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Agrupacions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ExeConsultes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_Sortir As System.Windows.Forms.ToolStripMenuItem
End Class
