'Window opened by MDIParent1.ListaOrdenesDeVentaToolStripMenuItem_Click, which no menu item is wired to: no code of the program needs more of it than to open.
Public Class SaleOrderListfrm
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "SaleOrderListfrm"
        Me.Text = "Listado de Ventas"
    End Sub
End Class
