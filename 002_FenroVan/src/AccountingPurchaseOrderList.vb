'Window opened by the menu item "Listado de Compras Drop": no code of the program needs more of it than to open.
Public Class AccountingPurchaseOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "AccountingPurchaseOrderList"
        Me.Text = "Listado de Compras Drop"
    End Sub
End Class
