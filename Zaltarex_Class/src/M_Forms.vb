Imports System.Data.OleDb
Imports Zaltarex_Class.M_Interfaces
Imports Zaltarex_Class.M_Connexio

''' <summary>
''' Routines that every form shares.
''' </summary>
Public Module M_Forms
    ' The routine in progress, the caption of the error messages.
    Public Rutina As String
    ' The messages of the active form, by number.
    Public MSG As New Dictionary(Of Integer, String)

    ' Hands the form its ToolTip and applies its permissions.
    Public Sub Carregar_Form(Forma As Form, TT As ToolTip)
        If TypeOf Forma Is IForms_TT Then
            CType(Forma, IForms_TT).ControlToolTip = TT
        End If

        If TypeOf Forma Is IForms Then
            CType(Forma, IForms).AplicarPermisos()
        End If
    End Sub

    ' Loads the messages of the form from MISSATGES.
    Public Sub Carregar_Missatges(Forma As Form)
        Dim CMD As OleDbCommand = BD.CreateCommand
        CMD.CommandText = "SELECT NUM_MSG, TEXT_MSG FROM MISSATGES WHERE FORM = ?"
        CMD.Parameters.AddWithValue("@FORM", Forma.Name)

        MSG.Clear()
        Dim Rs As OleDbDataReader = CMD.ExecuteReader
        While Rs.Read
            MSG(CInt(Rs("NUM_MSG"))) = Rs("TEXT_MSG").ToString
        End While
        Rs.Close()
        CMD.Dispose()
    End Sub

    ' Refills the form.
    Public Sub Form_Requery(Forma As Form)
        If TypeOf Forma Is IForms Then
            CType(Forma, IForms).Refrescar()
        End If
    End Sub
End Module
