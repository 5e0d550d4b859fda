<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Connexio
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim L_CODI_BD As System.Windows.Forms.Label
        Dim L_DESC_BD As System.Windows.Forms.Label
        Dim L_TIPUS_BD As System.Windows.Forms.Label
        Dim L_CONN_BD As System.Windows.Forms.Label
        Dim L_RUTA_BD As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Connexio))
        Me.B_Refrescar = New System.Windows.Forms.Button()
        Me.B_Sortir = New System.Windows.Forms.Button()
        Me.TXT_CODI_BD = New System.Windows.Forms.TextBox()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.B_RUTA_BD = New System.Windows.Forms.Button()
        Me.TXT_DESC_BD = New System.Windows.Forms.TextBox()
        Me.TXT_CONN_BD = New System.Windows.Forms.TextBox()
        Me.TXT_RUTA_BD = New System.Windows.Forms.TextBox()
        Me.CMB_TIPUS_BD = New System.Windows.Forms.ComboBox()
        L_CODI_BD = New System.Windows.Forms.Label()
        L_DESC_BD = New System.Windows.Forms.Label()
        L_TIPUS_BD = New System.Windows.Forms.Label()
        L_CONN_BD = New System.Windows.Forms.Label()
        L_RUTA_BD = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'L_CODI_BD
        '
        L_CODI_BD.Location = New System.Drawing.Point(31, 67)
        L_CODI_BD.Name = "L_CODI_BD"
        L_CODI_BD.Size = New System.Drawing.Size(109, 13)
        L_CODI_BD.TabIndex = 7
        L_CODI_BD.Text = "Codi"
        L_CODI_BD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_DESC_BD
        '
        L_DESC_BD.Location = New System.Drawing.Point(31, 103)
        L_DESC_BD.Name = "L_DESC_BD"
        L_DESC_BD.Size = New System.Drawing.Size(109, 13)
        L_DESC_BD.TabIndex = 88
        L_DESC_BD.Text = "Descripció"
        L_DESC_BD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_TIPUS_BD
        '
        L_TIPUS_BD.Location = New System.Drawing.Point(31, 143)
        L_TIPUS_BD.Name = "L_TIPUS_BD"
        L_TIPUS_BD.Size = New System.Drawing.Size(109, 13)
        L_TIPUS_BD.TabIndex = 90
        L_TIPUS_BD.Text = "Tipus"
        L_TIPUS_BD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_CONN_BD
        '
        L_CONN_BD.Location = New System.Drawing.Point(31, 183)
        L_CONN_BD.Name = "L_CONN_BD"
        L_CONN_BD.Size = New System.Drawing.Size(109, 13)
        L_CONN_BD.TabIndex = 92
        L_CONN_BD.Text = "Connection String"
        L_CONN_BD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'L_RUTA_BD
        '
        L_RUTA_BD.Location = New System.Drawing.Point(31, 221)
        L_RUTA_BD.Name = "L_RUTA_BD"
        L_RUTA_BD.Size = New System.Drawing.Size(109, 13)
        L_RUTA_BD.TabIndex = 94
        L_RUTA_BD.Text = "Camí"
        L_RUTA_BD.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'B_Refrescar
        '
        Me.B_Refrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Refrescar.Image = CType(resources.GetObject("B_Refrescar.Image"), System.Drawing.Image)
        Me.B_Refrescar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Refrescar.Location = New System.Drawing.Point(657, 12)
        Me.B_Refrescar.Name = "B_Refrescar"
        Me.B_Refrescar.Size = New System.Drawing.Size(55, 55)
        Me.B_Refrescar.TabIndex = 6
        Me.B_Refrescar.TabStop = False
        Me.B_Refrescar.Text = "Carregar"
        Me.B_Refrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Refrescar.UseVisualStyleBackColor = True
        '
        'B_Sortir
        '
        Me.B_Sortir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_Sortir.Image = CType(resources.GetObject("B_Sortir.Image"), System.Drawing.Image)
        Me.B_Sortir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.B_Sortir.Location = New System.Drawing.Point(727, 12)
        Me.B_Sortir.Name = "B_Sortir"
        Me.B_Sortir.Size = New System.Drawing.Size(55, 55)
        Me.B_Sortir.TabIndex = 5
        Me.B_Sortir.TabStop = False
        Me.B_Sortir.Text = "Sortir"
        Me.B_Sortir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.B_Sortir.UseVisualStyleBackColor = True
        '
        'TXT_CODI_BD
        '
        Me.TXT_CODI_BD.BackColor = System.Drawing.Color.White
        Me.TXT_CODI_BD.Location = New System.Drawing.Point(146, 67)
        Me.TXT_CODI_BD.MaxLength = 50
        Me.TXT_CODI_BD.Name = "TXT_CODI_BD"
        Me.TXT_CODI_BD.Size = New System.Drawing.Size(258, 20)
        Me.TXT_CODI_BD.TabIndex = 0
        '
        'TT
        '
        Me.TT.IsBalloon = True
        '
        'B_RUTA_BD
        '
        Me.B_RUTA_BD.Image = CType(resources.GetObject("B_RUTA_BD.Image"), System.Drawing.Image)
        Me.B_RUTA_BD.Location = New System.Drawing.Point(727, 221)
        Me.B_RUTA_BD.Name = "B_RUTA_BD"
        Me.B_RUTA_BD.Size = New System.Drawing.Size(25, 25)
        Me.B_RUTA_BD.TabIndex = 95
        Me.B_RUTA_BD.TabStop = False
        Me.TT.SetToolTip(Me.B_RUTA_BD, "Camí a la BBDD")
        Me.B_RUTA_BD.UseVisualStyleBackColor = True
        '
        'TXT_DESC_BD
        '
        Me.TXT_DESC_BD.BackColor = System.Drawing.Color.White
        Me.TXT_DESC_BD.Location = New System.Drawing.Point(146, 103)
        Me.TXT_DESC_BD.MaxLength = 100
        Me.TXT_DESC_BD.Name = "TXT_DESC_BD"
        Me.TXT_DESC_BD.Size = New System.Drawing.Size(566, 20)
        Me.TXT_DESC_BD.TabIndex = 1
        '
        'TXT_CONN_BD
        '
        Me.TXT_CONN_BD.BackColor = System.Drawing.Color.White
        Me.TXT_CONN_BD.Location = New System.Drawing.Point(146, 183)
        Me.TXT_CONN_BD.MaxLength = 200
        Me.TXT_CONN_BD.Name = "TXT_CONN_BD"
        Me.TXT_CONN_BD.Size = New System.Drawing.Size(566, 20)
        Me.TXT_CONN_BD.TabIndex = 3
        '
        'TXT_RUTA_BD
        '
        Me.TXT_RUTA_BD.BackColor = System.Drawing.Color.White
        Me.TXT_RUTA_BD.Location = New System.Drawing.Point(146, 221)
        Me.TXT_RUTA_BD.MaxLength = 100
        Me.TXT_RUTA_BD.Name = "TXT_RUTA_BD"
        Me.TXT_RUTA_BD.Size = New System.Drawing.Size(566, 20)
        Me.TXT_RUTA_BD.TabIndex = 4
        '
        'CMB_TIPUS_BD
        '
        Me.CMB_TIPUS_BD.FormattingEnabled = True
        Me.CMB_TIPUS_BD.Location = New System.Drawing.Point(146, 143)
        Me.CMB_TIPUS_BD.Name = "CMB_TIPUS_BD"
        Me.CMB_TIPUS_BD.Size = New System.Drawing.Size(258, 21)
        Me.CMB_TIPUS_BD.TabIndex = 2
        '
        'F_Connexio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 277)
        Me.Controls.Add(Me.B_RUTA_BD)
        Me.Controls.Add(Me.CMB_TIPUS_BD)
        Me.Controls.Add(L_RUTA_BD)
        Me.Controls.Add(Me.TXT_RUTA_BD)
        Me.Controls.Add(L_CONN_BD)
        Me.Controls.Add(Me.TXT_CONN_BD)
        Me.Controls.Add(L_TIPUS_BD)
        Me.Controls.Add(L_DESC_BD)
        Me.Controls.Add(Me.TXT_DESC_BD)
        Me.Controls.Add(L_CODI_BD)
        Me.Controls.Add(Me.TXT_CODI_BD)
        Me.Controls.Add(Me.B_Refrescar)
        Me.Controls.Add(Me.B_Sortir)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "F_Connexio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "F_Connexió"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_Refrescar As System.Windows.Forms.Button
    Friend WithEvents B_Sortir As System.Windows.Forms.Button
    Friend WithEvents TXT_CODI_BD As System.Windows.Forms.TextBox
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents TXT_DESC_BD As System.Windows.Forms.TextBox
    Friend WithEvents TXT_CONN_BD As System.Windows.Forms.TextBox
    Friend WithEvents TXT_RUTA_BD As System.Windows.Forms.TextBox
    Friend WithEvents CMB_TIPUS_BD As System.Windows.Forms.ComboBox
    Friend WithEvents B_RUTA_BD As System.Windows.Forms.Button
End Class
