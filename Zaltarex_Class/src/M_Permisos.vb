''' <summary>
''' The user's permissions: P_Consultes is "R", "W" or "X" for the query forms.
''' </summary>
Public Module M_Permisos
    Public P_Consultes As String
    Public P_SuperUser As Boolean
End Module
