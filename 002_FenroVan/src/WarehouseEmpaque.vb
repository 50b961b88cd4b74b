'Window opened by the menu item "Empaque Sevilla": no code of the program needs more of it than to open.
Public Class WarehouseEmpaque
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseEmpaque"
        Me.Text = "Empaque Sevilla"
    End Sub
End Class
