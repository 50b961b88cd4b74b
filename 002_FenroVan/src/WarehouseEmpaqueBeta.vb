'Window opened by the menu item "Empaque Beta": no code of the program needs more of it than to open.
Public Class WarehouseEmpaqueBeta
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseEmpaqueBeta"
        Me.Text = "Empaque Beta"
    End Sub
End Class
