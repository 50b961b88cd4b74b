'Window opened by the menu item "Bitacora Compras": no code of the program needs more of it than to open.
Public Class BitacoraCompras
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "BitacoraCompras"
        Me.Text = "Bitacora Compras"
    End Sub
End Class
