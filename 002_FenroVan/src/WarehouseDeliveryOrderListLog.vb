''' <summary>
''' Result log of the delivery-order actions (Salidas, Salidas por Almacen and the 3PL senders): each
''' caller adds a row {pedido, estatus, mensaje} to DataGridView1 and shows the window.
''' </summary>
Public Class WarehouseDeliveryOrderListLog

End Class
