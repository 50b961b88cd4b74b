'Window opened by the menu item "Bitacora CTI": no code of the program needs more of it than to open.
Public Class BitacoraCTI
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "BitacoraCTI"
        Me.Text = "Bitacora CTI"
    End Sub
End Class
