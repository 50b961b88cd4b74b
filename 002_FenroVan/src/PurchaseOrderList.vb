'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class PurchaseOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Public Property ex_cancel_type_id As Integer
    Public Property ex_cancel_reason As String

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "PurchaseOrderList"
        Me.Text = "Listado de Compras"
    End Sub
End Class
