'Window opened by the menu item "Publicaciones Mercadolibre": no code of the program needs more of it than to open.
Public Class CatPublicacionesML
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "CatPublicacionesML"
        Me.Text = "Publicaciones Mercadolibre"
    End Sub
End Class
