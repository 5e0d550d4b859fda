Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' Left-docked shortcut panel. Each item forwards to the matching handler of F_Principal, so the
''' actions live only there.
''' </summary>
Public Class F_Dock_Mestres
    Inherits F_ToolWindow
    Implements Zaltarex_Class.M_Interfaces.IForms
    ''' <summary>
    ''' The IForms members are empty because this panel holds no grids or records.
    ''' </summary>
    Public Sub AplicarPermisos() Implements Zaltarex_Class.M_Interfaces.IForms.AplicarPermisos
        'no té Grids, no cal aplicar res
    End Sub

    Public Sub Finalitzar() Implements Zaltarex_Class.M_Interfaces.IForms.Finalitzar
        'si no remembrem no li cal acció
    End Sub

    Public Sub Guardar(Registre As DataRow) Implements Zaltarex_Class.M_Interfaces.IForms.Guardar
        'no ha d'escriure al registre
    End Sub

    Public Sub Refrescar() Implements Zaltarex_Class.M_Interfaces.IForms.Refrescar
        'no li cal
    End Sub

    ''' <summary>
    ''' Closes F_Principal, not just this panel.
    ''' </summary>
    Private Sub M_Exit_D_Click(sender As Object, e As EventArgs) Handles M_Exit_D.Click
        'la m_principal ja fa això
        F_Principal.Close()
    End Sub

    ''' <summary>
    ''' Forwards with the dock item as sender. Handlers in F_Principal that test sender see this
    ''' item, not their own menu item.
    ''' </summary>
    Private Sub M_ExeConsultes_D_Click(sender As Object, e As EventArgs) Handles M_ExeConsultes_D.Click
        'la m_principal ja fa això
        F_Principal.M_ExeConsultes_Click(sender, e)
    End Sub

    Private Sub M_UsuarisD_Click(sender As Object, e As EventArgs) Handles M_UsuarisD.Click
        'la m_principal ja fa això
        F_Principal.M_Usuaris_Click(sender, e)
    End Sub

    Private Sub M_PerfilsD_Click(sender As Object, e As EventArgs) Handles M_PerfilsD.Click
        'la m_principal ja fa això
        F_Principal.M_Perfils_Click(sender, e)
    End Sub

    Private Sub M_ConnexionsD_Click(sender As Object, e As EventArgs) Handles M_ConnexionsD.Click
        'la m_principal ja fa això
        F_Principal.M_Connexions_Click(sender, e)
    End Sub

    Private Sub M_ConsultesD_Click(sender As Object, e As EventArgs) Handles M_ConsultesD.Click
        'la m_principal ja fa això
        F_Principal.M_ConsultesM_Click(sender, e)
    End Sub

    Private Sub M_CONFIG_D_Click(sender As Object, e As EventArgs) Handles M_CONFIG_D.Click
        'la m_principal ja fa això
        F_Principal.M_Config_Click(sender, e)
    End Sub

    Private Sub M_AgrupacionsD_Click(sender As Object, e As EventArgs) Handles M_AgrupacionsD.Click
        'la m_principal ja fa això
        F_Principal.M_Agrupacions_Click(sender, e)
    End Sub
End Class
