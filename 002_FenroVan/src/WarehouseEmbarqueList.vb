'Window opened by the menu item "Listado de Embarques": no code of the program needs more of it than to open.
Public Class WarehouseEmbarqueList
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseEmbarqueList"
        Me.Text = "Listado de Embarques"
    End Sub
End Class
