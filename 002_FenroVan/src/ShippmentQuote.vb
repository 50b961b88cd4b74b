'Window opened by the menu item "Cotiza Envios": no code of the program needs more of it than to open.
Public Class ShippmentQuote
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "ShippmentQuote"
        Me.Text = "Cotiza Envios"
    End Sub
End Class
