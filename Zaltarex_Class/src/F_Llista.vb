Imports System.Data.OleDb
Imports System.Data.Odbc
Imports WeifenLuo.WinFormsUI.Docking
Imports Zaltarex_Class.M_Interfaces
Imports Zaltarex_Class.M_Connexio

''' <summary>
''' Generic master: shows the rows of a SELECT in a grid, on the main database or on the OLE DB or
''' ODBC connection that it is given. A row's double-click raises Obrir with that row.
''' </summary>
Public Class F_Llista
    Inherits DockContent
    Implements IForms

    Private ReadOnly SQL As String
    Private ReadOnly Connexio As Object
    Friend WithEvents Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Event Obrir(Llista As F_Llista, Registre As DataRowView)

    Public Sub New(Titol As String, SQL As String, Optional Connexio As Object = Nothing)
        Me.Text = Titol
        Me.SQL = SQL
        Me.Connexio = Connexio
        Controls.Add(Grid)
        Refrescar()
    End Sub

    Public Sub Refrescar() Implements IForms.Refrescar
        Dim DT As New DataTable
        If TypeOf Connexio Is OdbcConnection Then
            Call New OdbcDataAdapter(SQL, CType(Connexio, OdbcConnection)).Fill(DT)
        Else
            Call New OleDbDataAdapter(SQL, If(CType(Connexio, OleDbConnection), BD)).Fill(DT)
        End If
        Grid.DataSource = DT
    End Sub

    Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex >= 0 Then
            RaiseEvent Obrir(Me, CType(Grid.Rows(e.RowIndex).DataBoundItem, DataRowView))
        End If
    End Sub

    'el grid és de només lectura
    Public Sub AplicarPermisos() Implements IForms.AplicarPermisos
    End Sub

    Public Sub Finalitzar() Implements IForms.Finalitzar
    End Sub

    Public Sub Guardar(Registre As DataRow) Implements IForms.Guardar
    End Sub
End Class
