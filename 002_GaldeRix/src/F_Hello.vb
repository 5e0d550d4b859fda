''' <summary>
''' Splash form that its own timer closes three seconds after loading.
''' </summary>
Friend Class F_Hello

    Private Sub F_Hello_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        'aquest codi es important perque farà la forma transparent.
        '
        Me.TransparencyKey = Me.BackColor
        '
        'ara un timer per fer les coses mes acceptables
        '
        Me.F_Hello_Timer.Interval = 3000
        Me.F_Hello_Timer.Enabled = True
        '
        'el formulari es manté per sobre de tot
        '
        Me.TopMost = True

    End Sub


    Private Sub F_Hello_Timer_Tick(sender As Object, e As EventArgs) Handles F_Hello_Timer.Tick
        Form_Hello = False
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub F_Hello_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        '
        'Creem una imatge possantli nomes el formulari i la font de dades
        '
        Dim LogoPetiteta As Bitmap = My.Resources.Logo_Fact_bmp
        '
        'Al fer transparencia hem de tenir en compte que els quatre punts de la imatge estan banderitzats per a que funcioni
        '
        '
        'Pintem la imatge
        '
        Dim colorTest As Drawing.Color = LogoPetiteta.GetPixel(1, 1)
        ' Pixel (1,1) must hold the logo's background colour. Every pixel of that colour turns
        ' transparent, including any inside the logo.
        LogoPetiteta.MakeTransparent(colorTest)
        e.Graphics.DrawImage(LogoPetiteta, 0, 0)
        LogoPetiteta.Dispose()

    End Sub

    Friend Sub Engegar()
        ' Non-modal, so the caller goes on while the timer counts.
        Me.Show()
    End Sub
End Class
