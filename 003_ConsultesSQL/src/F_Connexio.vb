' Edits one row of the CONNEXIONS table through text boxes and a type combo bound to a single-row
' DataTable; the row is picked by the CODI_BD value held in the form's Tag. On load, an OLE DB
' adapter fills the table with a parameterized select and the bindings are set; the record is
' saved only when the form closes, through Guardar, after which the caller is re-enabled and
' selected. If the edited record is the connection now in use, its OLEDB and ODBC handles are
' closed and the current connection is cleared. DA, DT and BS are shared by every method and
' disposed by Finalitzar.
Imports System.Data.OleDb
Imports Zaltarex_Class.M_Forms
Imports Zaltarex_Class.M_Permisos
Imports Zaltarex_Class.M_Connexio
Imports System.Data.Odbc
Imports Zaltarex_Class.M_Interfaces
Imports ConsultesSQL.M_Consultes
Imports ConsultesSQL.M_Connexions

Public Class F_Connexio
    Implements IForms, IForms_TT
    ''' <summary>
    ''' Created once per form; Refrescar and Guardar refill DT through DA with the select command
    ''' and parameter set in Form_Bindings.
    ''' </summary>
    Dim DA As New OleDbDataAdapter
    Dim DT As New DataTable
    Dim BS As New BindingSource
	''' <summary>
	''' FormClosing uses this without a null check, so it must be set before the form is shown.
	''' </summary>
	Friend MyCaller As Form = Nothing
    ''' <summary>
    ''' Set when a concurrency error cancels a close, so that the next close that succeeds requeries
    ''' the caller.
    ''' </summary>
    Dim CalRefrescar As Boolean = False
    Private _ControlToolTip As ToolTip
    ''' <summary>
    ''' AplicarPermisos compares this with a fixed value to choose between the user's permission and
    ''' the read-only mode.
    ''' </summary>
    Public AZ_5333883349634344 As Long

    'Botó: Refrescar
    Private Sub B_Refrescar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Refrescar.Click
        ' Clear runs before the refill, so any unsaved edits are discarded.
        Refrescar()

    End Sub

    'Botó: Sortir
    Private Sub B_Sortir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_Sortir.Click
        Me.Close()
    End Sub

    'Activated del formulari
    Private Sub F_Connexio_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Carregar_Missatges(Me)
    End Sub

    'En carregar el formulari assignem els enllaços
    Private Sub F_Connexio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Cursor
            .Current = Cursors.WaitCursor

            Carregar_Form(Me, TT)
            ' Consulta reads CODI_BD from Tag, so Tag must already hold a DataRow or DataRowView
            ' when the form loads.
            Form_Bindings()

            .Current = Cursors.Default
        End With
    End Sub

    'En tancar el formulari
    Private Sub F_Connexio_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Rutina = "GaldeRix: Connexió"

            ' Closing is the only place the record is saved. An error from Guardar lands in the
            ' handlers below and cancels the close. A record deleted meanwhile leaves no row to save.
            If DT.Rows.Count > 0 Then Guardar(DT.Rows(0))

            ' Handles are closed and the current connection cleared only when the code now shown
            ' matches the connection in use.
            If Connexio_Actual = TXT_CODI_BD.Text Then
                If CON IsNot Nothing Then
                    Tancar_OLEDB()
                End If

                If CON_O IsNot Nothing Then
                    Tancar_ODBC()
                End If

                Assignar_Connexio("")
            End If

            If MyCaller.Enabled = False Then
                MyCaller.Enabled = True
            End If

            MyCaller.Select()

            If CalRefrescar Then
                Form_Requery(MyCaller)
            End If
            ' Finalitzar disposes the form too; it runs only when nothing threw, so a cancelled
            ' close keeps DA, DT and BS for another try.
            Finalitzar()
        Catch ex As DBConcurrencyException
            MessageBox.Show(MSG(1), Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CalRefrescar = True

            e.Cancel = True
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

    'Set del comanda
    Private Function Consulta(ByVal CMD As OleDbCommand) As String
        Dim _codi_bd As String

        ' Tag may hold either a DataRowView or a plain DataRow; any other type makes the cast
        ' throw.
        If TypeOf Tag Is DataRowView Then
            _codi_bd = CType(Tag, DataRowView)("CODI_BD").ToString
        Else
            _codi_bd = CType(Tag, DataRow)("CODI_BD").ToString
        End If

        ' OLE DB placeholders are positional, so the parameter name is ignored and only the order
        ' of AddWithValue calls matters.
        Dim _valor_Query As String = "SELECT * FROM CONNEXIONS WHERE CODI_BD = ?"
        CMD.Parameters.AddWithValue("CODI_BD", _codi_bd)

        Return _valor_Query
    End Function


    'Enganxar DE BBDD i Bindings
    Private Sub Form_Bindings()
        Dim CMD As OleDbCommand = BD.CreateCommand

        CMD.CommandText = Consulta(CMD)

        Dim CMB As OleDbCommandBuilder
        DA.SelectCommand = CMD
        ' With the key, the refill after a concurrency error merges into the edited row: its
        ' original values become the ones that won, so the next save goes through.
        DA.MissingSchemaAction = MissingSchemaAction.AddWithKey
        DA.FillLoadOption = LoadOption.PreserveChanges
        ' The builder derives the UPDATE from the key columns that the select returns and checks
        ' the original values, which is what raises DBConcurrencyException when the stored row has
        ' changed.
        CMB = New OleDbCommandBuilder(DA)
        DA.UpdateCommand = CMB.GetUpdateCommand

        ' The filter is on CODI_BD, and the rest of the code works only with Rows(0).
        DA.Fill(DT)
        BS.DataSource = DT

        'CODI_BD
        TXT_CODI_BD.DataBindings.Add(New Binding("Text", BS, "CODI_BD", True))
        TXT_CODI_BD.MaxLength = 50

        'DESC_BD
        TXT_DESC_BD.DataBindings.Add(New Binding("Text", BS, "DESC_BD", True))
        TXT_DESC_BD.MaxLength = 100

        'TIPUS_BD
        Dim Llista_Tipus As New List(Of F_Connexio.Tipus)

        Dim _tipus As New F_Connexio.Tipus
        _tipus.Valor = "OLEDB"
        Llista_Tipus.Add(_tipus)

        _tipus = New F_Connexio.Tipus
        _tipus.Valor = "ODBC"
        Llista_Tipus.Add(_tipus)

        'Configuració del combo TIPUS
        CMB_TIPUS_BD.AutoCompleteMode = AutoCompleteMode.Suggest
        CMB_TIPUS_BD.AutoCompleteSource = AutoCompleteSource.ListItems
        CMB_TIPUS_BD.FormattingEnabled = True

        'Origen de dades
        CMB_TIPUS_BD.DataSource = Llista_Tipus
        CMB_TIPUS_BD.DisplayMember = "Valor"
        CMB_TIPUS_BD.ValueMember = "Valor"

        'Bindings de dades
        CMB_TIPUS_BD.DataBindings.Add(New Binding("SelectedValue", BS, "TIPUS_BD", True))

        'CONN_BD
        TXT_CONN_BD.DataBindings.Add(New Binding("Text", BS, "CONN_BD", True))
        TXT_CONN_BD.MaxLength = 200

        'RUTA_BD
        TXT_RUTA_BD.DataBindings.Add(New Binding("Text", BS, "RUTA_BD", True))
        TXT_RUTA_BD.MaxLength = 100


    End Sub


    'Guardar DT
    Private Sub Guardar(ByVal registre As DataRow) Implements IForms.Guardar
        Dim DTCopia As DataTable

        Try
            Rutina = Me.Text

            'Fem que es validin les dades de bbdd
            DT.Rows(0).EndEdit()

            'I comprovem que és necessari guardar
            DTCopia = DT.GetChanges(DataRowState.Modified)

            If Not DTCopia Is Nothing Then
                DA.Update(DTCopia)
                Form_Requery(MyCaller)
            End If

        Catch ex As DBConcurrencyException
            ' Zero rows means no record with this code is stored any longer. In the second branch
            ' the local row is deleted and accepted, which leaves DT empty, so the next close has
            ' nothing to save.
            If DA.Fill(DT) = 0 Then
                If ex.Row.RowState = DataRowState.Deleted Then
                    ex.Row.AcceptChanges()
                    Guardar(DT.Rows(0))
                Else
                    DT.Rows(0).Delete()
                    DT.Rows(0).AcceptChanges()
                    Throw ex
                End If
            Else
                ' Each column whose kept value differs from the refreshed stored value is painted
                ' Tomato. Example: the user typed DESC_BD "A" while another save stored "B"; after
                ' the refill Current is "A" and Original is "B", so TXT_DESC_BD turns red.
                Dim _reg As DataRow = DT.Rows(0)
                Dim iCamp As Integer
                For iCamp = 0 To DT.Columns.Count - 1
                    If _reg(iCamp, DataRowVersion.Current).ToString <> _reg(iCamp, DataRowVersion.Original).ToString Then
                        Select Case DT.Columns(iCamp).ColumnName
                            Case "CODI_BD"
                                TXT_CODI_BD.BackColor = Color.Tomato
                            Case "DESC_BD"
                                TXT_DESC_BD.BackColor = Color.Tomato
                            Case "TIPUS_BD"
                                CMB_TIPUS_BD.BackColor = Color.Tomato
                            Case "CONN_BD"
                                TXT_CONN_BD.BackColor = Color.Tomato
                            Case "RUTA_BD"
                                TXT_RUTA_BD.BackColor = Color.Tomato

                        End Select
                    End If
                Next
                ' Throwing from a Catch block skips the sibling handler below, so the conflict
                ' reaches FormClosing.
                Throw ex
            End If
        Catch ex As Exception
            ' Other errors are shown here; FormClosing's general handler then cancels without a
            ' second message.
            MessageBox.Show(ex.Message, Rutina, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The edits are kept: the close is cancelled.
            Throw
        End Try

    End Sub

    'Finalitzar
    Private Sub Finalitzar() Implements IForms.Finalitzar
        If BS IsNot Nothing Then
            BS.Dispose()
            BS = Nothing
        End If

        If DA IsNot Nothing Then
            DA.Dispose()
            DA = Nothing
        End If

        If DT IsNot Nothing Then
            DT.Dispose()
            DT = Nothing
        End If

        ' Disposes the form itself from inside its own FormClosing.
        Dispose()
    End Sub

    'Aplicar Permisos
    Private Sub AplicarPermisos() Implements IForms.AplicarPermisos
        Dim _permis As String = P_Consultes

        'La clau especial per entrar en mode debug
        If AZ_5333883349634344 = 19620328 Then
            If P_SuperUser Then
                _permis = "W"
            End If
        Else
            _permis = "X"
        End If

        Select Case _permis
            ' R and X lock editing the same way. Only the form's direct children are visited, so
            ' controls inside containers keep their state.
            Case "R", "X"
                For Each myCtl As Control In Me.Controls
                    Select Case myCtl.Name.ToUpper
                        Case "B_REFRESCAR"
                        Case "B_SORTIR"
                        Case Else
                            If TypeOf myCtl Is TextBox Then
                                CType(myCtl, TextBox).ReadOnly = True
                                CType(myCtl, TextBox).BackColor = Color.White
                            ElseIf TypeOf myCtl Is ComboBox Then
                                CType(myCtl, ComboBox).Enabled = False
                            ElseIf TypeOf myCtl Is CheckBox Then
                                CType(myCtl, CheckBox).Enabled = False
                            ElseIf TypeOf myCtl Is Button Then
                                CType(myCtl, Button).Enabled = False
                            End If
                    End Select
                Next myCtl
            Case "W"
                For Each myCtl As Control In Me.Controls
                    Select Case myCtl.Name.ToUpper
                        Case "B_REFRESCAR"
                        Case "B_SORTIR"
                        Case Else
                            ' With W, every control except the two buttons is enabled; those two
                            ' keep their state. Any other permission value changes nothing.
                            myCtl.Enabled = True
                    End Select
                Next myCtl
        End Select
    End Sub

    'Refrescar
    Private Sub Refrescar() Implements IForms.Refrescar
        DT.Clear()
        DA.Fill(DT)
    End Sub

    Private Sub B_RUTA_BD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles B_RUTA_BD.Click
        Dim myPath As New OpenFileDialog
        Try
            myPath.AddExtension = True
            myPath.DefaultExt = "*.*"
            myPath.Filter = "Tots|*.*"
            ' The dialog is new, so Cancel leaves FileName empty, and the check on FileName takes
            ' the place of checking the dialog result.
            myPath.ShowDialog()
            If myPath.FileName <> "" Then
                ' The new path reaches RUTA_BD through the binding and is saved with the rest when
                ' the form closes.
                TXT_RUTA_BD.Text = myPath.FileName
                TXT_RUTA_BD.Focus()

                TXT_RUTA_BD.SelectAll()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly + vbCritical, "Error triant el camí a la bbdd...")
        Finally
            myPath.Dispose()
        End Try
    End Sub

    Public Property ControlToolTip() As System.Windows.Forms.ToolTip Implements IForms_TT.ControlToolTip
        Get
            Return _ControlToolTip
        End Get
        Set(ByVal value As System.Windows.Forms.ToolTip)
            _ControlToolTip = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a string so the combo can use Valor as both its display member and its value member.
    ''' </summary>
    Private Class Tipus
        Private _valor As String

        Public Property Valor() As String
            Get
                Return _valor
            End Get
            Set(ByVal value As String)
                _valor = value
            End Set
        End Property
    End Class

End Class
