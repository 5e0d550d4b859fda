Imports System.Data.OleDb

''' <summary>
''' The main database, whose path is the first line of c:\galderix\galderix.ini.
''' </summary>
Public Module M_Connexio
    Friend Const INI As String = "galderix.ini"
    Public BBDD As String
    Public BD As New OleDbConnection

    Public Sub Conectar()
        ' Only the first line of the ini is read, as the main database path. FileClose frees file
        ' number 1 for later calls.
        FileOpen(1, "c:\galderix\" & INI, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        BBDD = LineInput(1)
        FileClose(1)

        ' A new connection is built on every call, so Conectar can run again after Desconectar has
        ' disposed the previous one.
        BD = New OleDbConnection
        BD.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" &
                              "Jet OLEDB:Database Password=DB_PASSWORD;" &
                              "Persist Security Info=False;" &
                              "Data Source=" & BBDD
        BD.Open()
    End Sub

    Public Sub Desconectar()
        ' Only a connection that is not closed is closed and disposed; a second call does nothing.
        If BD.State <> ConnectionState.Closed Then
            BD.Close()
            BD.Dispose()
        End If
    End Sub
End Module
