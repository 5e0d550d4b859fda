Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Zaltarex_Class.M_Connexio

''' <summary>
''' The connection in use: the CONNEXIONS row whose code is Connexio_Actual, open in CON when its
''' TIPUS_BD is OLEDB and in CON_O when it is ODBC.
''' </summary>
Public Module M_Connexions
    Public Connexio_Actual As String = ""
    Public CON As OleDbConnection
    Public CON_O As OdbcConnection

    ' Makes the connection of the code the one in use, closing the one before when it differs,
    ' and opens it with CONN_BD followed by RUTA_BD. An empty code leaves none in use.
    Public Sub Assignar_Connexio(Codi As String)
        If Codi = Connexio_Actual Then Return

        If CON IsNot Nothing Then
            Tancar_OLEDB()
        End If

        If CON_O IsNot Nothing Then
            Tancar_ODBC()
        End If

        Connexio_Actual = ""
        If Codi = "" Then Return

        Dim CMD As OleDbCommand = BD.CreateCommand
        CMD.CommandText = "SELECT TIPUS_BD, CONN_BD, RUTA_BD FROM CONNEXIONS WHERE CODI_BD = ?"
        CMD.Parameters.AddWithValue("@CODI_BD", Codi)
        Dim Rs As OleDbDataReader = CMD.ExecuteReader
        Rs.Read()
        Dim Tipus As String = Rs("TIPUS_BD").ToString
        Dim Cadena As String = Rs("CONN_BD").ToString & Rs("RUTA_BD").ToString
        Rs.Close()
        CMD.Dispose()

        If Tipus = "ODBC" Then
            CON_O = New OdbcConnection(Cadena)
            CON_O.Open()
        Else
            CON = New OleDbConnection
            CON.ConnectionString = Cadena
            CON.Open()
        End If
        Connexio_Actual = Codi
    End Sub

    Public Sub Tancar_OLEDB()
        CON.Close()
        CON.Dispose()
        CON = Nothing
    End Sub

    Public Sub Tancar_ODBC()
        CON_O.Close()
        CON_O.Dispose()
        CON_O = Nothing
    End Sub
End Module
