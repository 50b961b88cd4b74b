'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class SupplierListfrm
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "SupplierListfrm"
        Me.Text = "Proveedores"
    End Sub

    Public Sub LoadDataGridViewSupplierList(filter As String)
        Throw New NotImplementedException("SupplierListfrm.LoadDataGridViewSupplierList")
    End Sub
End Class
