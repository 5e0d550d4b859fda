Imports WeifenLuo.WinFormsUI.Docking
Imports Zaltarex_Class
Imports Zaltarex_Class.M_Connexio
Imports ConsultesSQL.M_Consultes

''' <summary>
''' The main window. Each master opens as a document in its DockPanel; the Mestres panel, docked
''' on the left, forwards its items to these handlers.
''' </summary>
Public Class F_Principal

    ''' <summary>
    ''' Sets the splash flag and starts the splash, then opens BD before showing the Mestres panel.
    ''' The panel's items call the handlers below, which fill lists from BD, so the database must
    ''' already be open when they can be clicked.
    ''' </summary>
    Private Sub F_Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form_Hello = True
        F_Hello.Engegar()

        Conectar()
        F_Dock_Mestres.Show(DockPanel, DockState.DockLeft)
    End Sub

    ''' <summary>
    ''' Closing by any route, including Sortir's Me.Close, closes BD. The start-up test checks that
    ''' BD is Closed after the panel's exit item.
    ''' </summary>
    Private Sub F_Principal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Desconectar()
    End Sub

    Friend Sub M_Config_Click(sender As Object, e As EventArgs) Handles M_Config.Click
        ' Each click builds a new F_Llista, whose constructor queries BD at once. Repeated clicks
        ' therefore open separate documents rather than reusing one.
        Call New F_Llista("Config", "SELECT * FROM GALDERIX_VERSIO").Show(DockPanel)
    End Sub

    Friend Sub M_Usuaris_Click(sender As Object, e As EventArgs) Handles M_Usuaris.Click
        Call New F_Llista("Usuaris", "SELECT * FROM GALDERIX_USERS").Show(DockPanel)
    End Sub

    Friend Sub M_Perfils_Click(sender As Object, e As EventArgs) Handles M_Perfils.Click
        Call New F_Llista("Perfils", "SELECT * FROM PERFILS").Show(DockPanel)
    End Sub

    Friend Sub M_Connexions_Click(sender As Object, e As EventArgs) Handles M_Connexions.Click
        ' These two lists come from M_Consultes, which hooks their Obrir event. A double-clicked
        ' row opens its connection card or runs its stored query on that query's own connection.
        Llista_Connexions().Show(DockPanel)
    End Sub

    Friend Sub M_ConsultesM_Click(sender As Object, e As EventArgs) Handles M_ConsultesM.Click
        Call New F_Llista("Consultes", "SELECT * FROM CONSULTES").Show(DockPanel)
    End Sub

    Friend Sub M_Agrupacions_Click(sender As Object, e As EventArgs) Handles M_Agrupacions.Click
        Call New F_Llista("Agrupacions", "SELECT * FROM AGRUPACIONS").Show(DockPanel)
    End Sub

    Friend Sub M_ExeConsultes_Click(sender As Object, e As EventArgs) Handles M_ExeConsultes.Click
        Llista_Consultes().Show(DockPanel)
    End Sub

    Private Sub M_Sortir_Click(sender As Object, e As EventArgs) Handles M_Sortir.Click
        Me.Close()
    End Sub
End Class
