'Window opened by the menu item "Bitacora Ventas SC": no code of the program needs more of it than to open.
Public Class BitacoraVentasCS
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "BitacoraVentasCS"
        Me.Text = "Bitacora Ventas SC"
    End Sub
End Class
