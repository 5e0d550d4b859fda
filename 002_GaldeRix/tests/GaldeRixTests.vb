Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports WeifenLuo.WinFormsUI.Docking
Imports Xunit
Imports Zaltarex_Class
Imports Zaltarex_Class.M_Connexio
Imports Zaltarex_Class.M_Permisos
Imports ConsultesSQL
Imports ConsultesSQL.M_Connexions
Imports ConsultesSQL.M_Consultes

' Each test works in a folder of its own that holds c:/galderix (MONO_IOMAP=all maps
' c:\galderix\ there) with a main database made from galderix.sql, and the two databases that
' the stored queries read: a.db through OLE DB and b.db through ODBC.
Public Class GaldeRixTests
    Implements IDisposable

    ''' <summary>
    ''' A random temporary folder per instance. xUnit builds a new instance for each test, so every
    ''' test gets fresh databases.
    ''' </summary>
    ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Captions of the message boxes that Tancador closed, in order. The tests compare it with a
    ''' one-item array to require exactly one message.
    ''' </summary>
    ReadOnly Missatges As New List(Of String)
    ''' <summary>
    ''' Polls every 100 ms. It keeps ticking inside a modal box's message loop, which is what lets
    ''' it close that box.
    ''' </summary>
    ReadOnly Tancador As New Timer With {.Interval = 100}

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "c:/galderix"))
        ' Conectar reads only this first line. It is written with backslashes, which MONO_IOMAP
        ' maps onto the folder created above, and vbCrLf ends the line for LineInput.
        File.WriteAllText(Path.Combine(Dir, "c:/galderix/galderix.ini"), "c:\galderix\galderix.mdb" & vbCrLf)
        ' The tests rely on insertion order of the seeded rows. In CONNEXIONS, row 0 is A and row
        ' 1 is B. In CONSULTES, rows 0, 1 and 2 are C1, C2 and C3. Assignar_Connexio joins CONN_BD
        ' and RUTA_BD, so B opens with "Driver=SQLite3;Database=" followed by the folder and
        ' "/b.db". C3 names a table CAP that a.db lacks, so running it fails.
        Sql("c:/galderix/galderix.mdb", File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "galderix.sql")) &
            "INSERT INTO GALDERIX_USERS VALUES ('PC1', 1, 'ADMIN');" &
            "INSERT INTO CONNEXIONS VALUES ('A', 'Clients', 'OLEDB', 'Provider=Microsoft.Jet.OLEDB.4.0;Data Source=', '" & Dir & "/a.db');" &
            "INSERT INTO CONNEXIONS VALUES ('B', 'Articles', 'ODBC', 'Driver=SQLite3;Database=', '" & Dir & "/b.db');" &
            "INSERT INTO CONSULTES VALUES ('C1', 'Clients', 'V', 'A', 'SELECT NOM FROM CLIENTS');" &
            "INSERT INTO CONSULTES VALUES ('C2', 'Articles', 'V', 'B', 'SELECT ART FROM ARTICLES');" &
            "INSERT INTO CONSULTES VALUES ('C3', 'Errònia', 'V', 'A', 'SELECT * FROM CAP');")
        Sql("a.db", "CREATE TABLE CLIENTS (NOM TEXT); INSERT INTO CLIENTS VALUES ('Anna')")
        Sql("b.db", "CREATE TABLE ARTICLES (ART TEXT); INSERT INTO ARTICLES VALUES ('Cadira')")
        ' With the current directory here, the path c:\galderix\ that the program uses resolves
        ' inside this folder.
        Environment.CurrentDirectory = Dir
        ' Closes each message box, which is modal, and keeps its caption.
        AddHandler Tancador.Tick, Sub()
                                      ' The box is found by its type name, and the last open one
                                      ' is taken. When none is open, the tick does nothing and the
                                      ' next tick tries again.
                                      Dim Caixa = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.GetType.Name = "MessageBoxForm")
                                      If Caixa Is Nothing Then Return
                                      ' The caption is kept before closing. For a failed query it
                                      ' is the Rutina that Executar_Consulta set.
                                      Missatges.Add(Caixa.Text)
                                      Caixa.Close()
                                  End Sub
        Tancador.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tancador.Dispose()
        ' Disposes every open form, the main window and the Mestres panel included. My.Forms then
        ' builds new ones the next time they are accessed.
        For Each Forma In Application.OpenForms.Cast(Of Form).ToList
            Forma.Dispose()
        Next
        ' CON, CON_O, Connexio_Actual and BD are module-level and outlive the instance. An empty
        ' code closes whichever of CON or CON_O is open and clears the code, then BD is closed.
        Assignar_Connexio("")
        Desconectar()
    End Sub

    ''' <summary>
    ''' Works on the SQLite file directly, bypassing the program. It runs several statements at once
    ''' when building a database, and returns the first column of the first row when reading a value
    ''' back.
    ''' </summary>
    Private Function Sql(Fitxer As String, Text As String) As Object
        Using Con As New SqliteConnection("Data Source=" & Path.Combine(Dir, Fitxer))
            Con.Open()
            Return New SqliteCommand(Text, Con).ExecuteScalar()
        End Using
    End Function

    ' Starts the program's main window, as the program does.
    Private Function Engegar() As GaldeRix.F_Principal
        ' Show raises Load, so this connects BD and docks Mestres as the program does.
        Global.GaldeRix.My.MyProject.Forms.F_Principal.Show()
        Return Global.GaldeRix.My.MyProject.Forms.F_Principal
    End Function

    Private ReadOnly Property Mestres As GaldeRix.F_Dock_Mestres
        Get
            Return Global.GaldeRix.My.MyProject.Forms.F_Dock_Mestres
        End Get
    End Property

    Private Function Document(Principal As GaldeRix.F_Principal) As F_Llista
        ' The most recently opened F_Llista. After a query runs successfully, this is the result
        ' list rather than the query list.
        Return Principal.DockPanel.Documents.OfType(Of F_Llista).Last
    End Function

    Private Function Graella(Llista As F_Llista) As DataGridView
        ' F_Llista adds one grid. Single throws if the count differs.
        Return Llista.Controls.OfType(Of DataGridView).Single
    End Function

    Private Function Files(Llista As F_Llista) As DataRowCollection
        Return CType(Graella(Llista).DataSource, DataTable).Rows
    End Function

    ' Raises a control's event as a user's action does, through its protected On... method.
    Private Sub Provocar(Control As Control, Metode As String, Args As EventArgs)
        ' Calling the protected On... method raises the public event. For a grid, F_Llista turns
        ' CellDoubleClick into Obrir.
        Control.GetType.GetMethod(Metode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, {Args})
    End Sub

    Private Sub DobleClic(Llista As F_Llista, Fila As Integer)
        ' The handler only requires RowIndex >= 0, so column 0 is enough.
        Provocar(Graella(Llista), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, Fila))
    End Sub

    ' Opens the card of connection A behind the debug key, as a super user.
    Private Function Obrir_Fitxa(Llista As F_Llista) As F_Connexio
        ' Set before Show, so the card opens unlocked, as the test asserts. Tag is the DataRow of
        ' row 0, connection A.
        P_SuperUser = True
        Dim Fitxa As New F_Connexio With {.AZ_5333883349634344 = 19620328, .MyCaller = Llista, .Tag = Files(Llista)(0)}
        Fitxa.Show()
        ' Xvfb has no window manager to activate it.
        Provocar(Fitxa, "OnActivated", EventArgs.Empty)
        Return Fitxa
    End Function

    Private Sub Editar(Fitxa As F_Connexio, Descripcio As String)
        Fitxa.TXT_DESC_BD.Text = Descripcio
        ' WriteValue pushes the text into the bound row right away, so the edit is pending when
        ' Close saves.
        Fitxa.TXT_DESC_BD.DataBindings(0).WriteValue()
    End Sub

    <Fact>
    Public Sub StartDocksMestresLeftAndSortirEndsIt()
        Dim Principal = Engegar()
        Assert.Equal(DockState.DockLeft, Mestres.DockState)
        Assert.Same(Principal.DockPanel, Mestres.DockPanel)
        ' Load has already opened BD.
        Assert.Equal(ConnectionState.Open, BD.State)

        Mestres.M_Exit_D.PerformClick()
        Assert.True(Principal.IsDisposed)
        Assert.Equal(ConnectionState.Closed, BD.State)
    End Sub

    <Fact>
    Public Sub PanelItemOpensItsMasterWithItsRows()
        Dim Principal = Engegar()
        Mestres.M_UsuarisD.PerformClick()
        ' EQUIP is the first value of the seeded user row.
        Assert.Equal("PC1", Files(Document(Principal))(0)("EQUIP"))
    End Sub

    <Fact>
    Public Sub ConnectionRowOpensItsCardReadOnly()
        Dim Principal = Engegar()
        Mestres.M_ConnexionsD.PerformClick()
        ' Row 1 is connection B, which the assertions below check.
        DobleClic(Document(Principal), 1)

        ' A window of its own, so that its activation loads its messages.
        Dim Fitxa = Application.OpenForms.OfType(Of F_Connexio).Single
        Assert.True(Fitxa.TopLevel)
        Assert.Equal("B", Fitxa.TXT_CODI_BD.Text)
        Assert.Equal("ODBC", Fitxa.CMB_TIPUS_BD.SelectedValue)
        Assert.True(Fitxa.TXT_DESC_BD.ReadOnly)
        Assert.Equal(Color.White, Fitxa.TXT_DESC_BD.BackColor)
        Assert.False(Fitxa.CMB_TIPUS_BD.Enabled)
        Assert.False(Fitxa.B_RUTA_BD.Enabled)
    End Sub

    <Fact>
    Public Sub UnlockedCardSavesOnCloseAndRequeriesTheList()
        Conectar()
        ' Opens A's OLE DB connection so that the save can be seen to close it: CON becomes
        ' Nothing and the code becomes empty.
        Assignar_Connexio("A")
        Dim Llista = Llista_Connexions()
        Dim Fitxa = Obrir_Fitxa(Llista)
        Assert.False(Fitxa.TXT_DESC_BD.ReadOnly)

        Editar(Fitxa, "Nous clients")
        Fitxa.Close()
        Assert.Equal("Nous clients", Sql("c:/galderix/galderix.mdb", "SELECT DESC_BD FROM CONNEXIONS WHERE CODI_BD = 'A'"))
        ' Row 0 of the list shows the new text, matching the database.
        Assert.Equal("Nous clients", Files(Llista)(0)("DESC_BD"))
        Assert.Null(CON)
        Assert.Equal("", Connexio_Actual)
    End Sub

    <Fact>
    Public Sub ConflictShowsTheMessageAndKeepsTheCardOpen()
        Conectar()
        Dim Llista = Llista_Connexions()
        Dim Fitxa = Obrir_Fitxa(Llista)
        Editar(Fitxa, "Meus")
        ' Another writer changes the row after the card loaded it, so the save meets a conflict.
        ' The first Close shows one message, colours the field Tomato and keeps the card. The
        ' second Close ends it, and the list's row still holds "Meus", not "Seus".
        Sql("c:/galderix/galderix.mdb", "UPDATE CONNEXIONS SET DESC_BD = 'Seus' WHERE CODI_BD = 'A'")

        Fitxa.Close()
        Assert.Equal({"F_Connexió"}, Missatges)
        Assert.Equal(Color.Tomato, Fitxa.TXT_DESC_BD.BackColor)
        Assert.False(Fitxa.IsDisposed)

        Fitxa.Close()
        Assert.True(Fitxa.IsDisposed)
        Assert.Equal("Meus", Files(Llista)(0)("DESC_BD"))
    End Sub

    <Fact>
    Public Sub RecordDeletedMeanwhileShowsTheMessageAndTheNextCloseEndsTheCard()
        Conectar()
        Dim Llista = Llista_Connexions()
        Dim Fitxa = Obrir_Fitxa(Llista)
        Editar(Fitxa, "Meus")
        ' With A deleted, the second Close ends the card. The list's row 0 is then B.
        Sql("c:/galderix/galderix.mdb", "DELETE FROM CONNEXIONS WHERE CODI_BD = 'A'")

        Fitxa.Close()
        Assert.Equal({"F_Connexió"}, Missatges)
        Fitxa.Close()
        Assert.True(Fitxa.IsDisposed)
        Assert.Equal("B", Files(Llista)(0)("CODI_BD"))
    End Sub

    <Fact>
    Public Sub FailedSaveKeepsTheCardOpenWithItsEdits()
        Conectar()
        Dim Fitxa = Obrir_Fitxa(Llista_Connexions())
        Editar(Fitxa, "Meus")
        ' The trigger aborts every UPDATE on CONNEXIONS, so the save fails. Dropping it lets the
        ' next Close write "Meus".
        Sql("c:/galderix/galderix.mdb", "CREATE TRIGGER T BEFORE UPDATE ON CONNEXIONS BEGIN SELECT RAISE(ABORT, 'Bloquejada'); END")

        Fitxa.Close()
        Assert.Equal({"F_Connexió"}, Missatges)
        Assert.False(Fitxa.IsDisposed)

        Sql("c:/galderix/galderix.mdb", "DROP TRIGGER T")
        Fitxa.Close()
        Assert.Equal("Meus", Sql("c:/galderix/galderix.mdb", "SELECT DESC_BD FROM CONNEXIONS WHERE CODI_BD = 'A'"))
    End Sub

    ' Runs the stored query of the row through the Executar Consultes item and returns the rows
    ' that the document on top shows.
    Private Function Executar(Fila As Integer) As DataRowCollection
        Dim Principal = Engegar()
        ' Opens a new query list each time; My.Forms returns the main window that is already open.
        Mestres.M_ExeConsultes_D.PerformClick()
        DobleClic(Document(Principal), Fila)
        ' On failure no result list opens, so the query list stays on top and its rows are
        ' CONSULTES rows.
        Return Files(Document(Principal))
    End Function

    <Fact>
    Public Sub QueryRunsThroughOleDbAndABadOneShowsTheError()
        Assert.Equal("Anna", Executar(0)(0)("NOM"))
        ' C1 runs on A, which is OLEDB, so CON stays open.
        Assert.NotNull(CON)

        ' C3 fails on CAP. The list on top is the query list, whose row 0 is C1, and the single
        ' message carries Rutina as its caption.
        Assert.Equal("C1", Executar(2)(0)("CODI_CONSULTA"))
        Assert.Equal({"GaldeRix: Executar Consultes"}, Missatges)
    End Sub

    <Fact>
    Public Sub QueryRunsThroughOdbc()
        Assert.Equal("Cadira", Executar(1)(0)("ART"))
        ' C2 runs on B, which is ODBC, so the connection is CON_O.
        Assert.NotNull(CON_O)
    End Sub

    <Fact>
    Public Sub SwitchingConnectionClosesTheOneInUse()
        Conectar()
        Assignar_Connexio("A")
        Dim Anterior = CON
        ' Switching from A to B closes A's OLE DB connection and opens B through ODBC.
        Assignar_Connexio("B")
        Assert.Equal(ConnectionState.Closed, Anterior.State)
        Assert.Null(CON)
        Assert.Equal(ConnectionState.Open, CON_O.State)
        Assert.Equal("B", Connexio_Actual)
    End Sub
End Class
