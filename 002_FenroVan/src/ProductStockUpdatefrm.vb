'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class ProductStockUpdatefrm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ProductIDLBL As Telerik.WinControls.UI.RadLabel

    Public Sub New()
        Me.ProductIDLBL = New Telerik.WinControls.UI.RadLabel
        Me.ProductIDLBL.Name = "ProductIDLBL"
        Me.Controls.Add(Me.ProductIDLBL)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "ProductStockUpdatefrm"
        Me.Text = "Ajuste de Inventario"
    End Sub
End Class
