'Window opened by the menu item "Trazabilidad Stock": no code of the program needs more of it than to open.
Public Class WarehouseStockMoves
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseStockMoves"
        Me.Text = "Trazabilidad Stock"
    End Sub
End Class
