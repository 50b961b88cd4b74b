'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class LocationFormfrm
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "LocationFormfrm"
        Me.Text = "Nueva Ubicacion"
    End Sub
End Class
