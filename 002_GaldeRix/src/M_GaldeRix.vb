Module M_GaldeRix
    ' True while the splash F_Hello is shown; its timer clears it.
    Public Form_Hello As Boolean
End Module
