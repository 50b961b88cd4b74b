'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehouseDeliveryOrderListLog
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    Public Sub New()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView1.Name = "DataGridView1"
        Me.Controls.Add(Me.DataGridView1)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseDeliveryOrderListLog"
        Me.Text = "Log"
    End Sub
End Class
