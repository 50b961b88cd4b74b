'Window opened by the menu item "Embarque Nuevo": no code of the program needs more of it than to open.
Public Class WarehouseEmbarque
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseEmbarque"
        Me.Text = "Embarque Nuevo"
    End Sub
End Class
