Imports Zaltarex_Class
Imports Zaltarex_Class.M_Forms
Imports ConsultesSQL.M_Connexions

''' <summary>
''' The lists of ConsultesSQL in the generic grid form: the connections, whose rows open their
''' card, and the stored queries, whose rows run on their own connection.
''' </summary>
Public Module M_Consultes
    Public Function Llista_Connexions() As F_Llista
        Dim Llista As New F_Llista("Connexions", "SELECT * FROM CONNEXIONS")
        AddHandler Llista.Obrir, AddressOf Obrir_Connexio
        Return Llista
    End Function

    ' The card is a window of its own: a docked form is never activated, and its activation
    ' loads its messages.
    Private Sub Obrir_Connexio(Llista As F_Llista, Registre As DataRowView)
        Dim Fitxa As New F_Connexio
        Fitxa.Tag = Registre
        Fitxa.MyCaller = Llista
        Fitxa.Show()
    End Sub

    Public Function Llista_Consultes() As F_Llista
        Dim Llista As New F_Llista("Executar Consultes", "SELECT * FROM CONSULTES")
        AddHandler Llista.Obrir, AddressOf Executar_Consulta
        Return Llista
    End Function

    ' Runs the stored SQL as it is on the query's connection and shows its rows.
    Private Sub Executar_Consulta(Llista As F_Llista, Registre As DataRowView)
        Try
            Rutina = "GaldeRix: Executar Consultes"
            Assignar_Connexio(Registre("CODI_BD").ToString)
            Call New F_Llista(Registre("DESC_CONSULTA").ToString, Registre("SQL_CONSULTA").ToString, If(CType(CON, Object), CON_O)).Show(Llista.DockPanel)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
