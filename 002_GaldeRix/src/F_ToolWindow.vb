Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' The base of the windows that dock beside the documents, such as the Mestres panel.
''' </summary>
Public Class F_ToolWindow
    Inherits DockContent
End Class
