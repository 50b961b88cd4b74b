'Window opened by the menu item "Listado de Ventas": no code of the program needs more of it than to open.
Public Class SaleOrderListfrm
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "SaleOrderListfrm"
        Me.Text = "Listado de Ventas"
    End Sub
End Class
