'Window opened by the menu item "Pedidos Pendientes": no code of the program needs more of it than to open.
Public Class CatPendingOrders
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "CatPendingOrders"
        Me.Text = "Pedidos Pendientes"
    End Sub
End Class
