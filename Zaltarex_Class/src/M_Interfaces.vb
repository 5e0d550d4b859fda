''' <summary>
''' The contracts between the forms and the shared routines of M_Forms.
''' </summary>
Public Module M_Interfaces
    Public Interface IForms
        Sub AplicarPermisos()
        Sub Finalitzar()
        Sub Guardar(Registre As DataRow)
        Sub Refrescar()
    End Interface

    Public Interface IForms_TT
        Property ControlToolTip As ToolTip
    End Interface
End Module
