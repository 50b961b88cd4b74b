'Window opened by the menu item "Bitacora Ventas": no code of the program needs more of it than to open.
Public Class BitacoraVentas
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "BitacoraVentas"
        Me.Text = "Bitacora Ventas"
    End Sub
End Class
