'Window opened by the menu item "Transferencias": no code of the program needs more of it than to open.
Public Class WarehouseTransferList
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseTransferList"
        Me.Text = "Transferencias"
    End Sub
End Class
