'Windows that the menu opens for returns and refunds (Devoluciones, Reembolsos) and for Facturación > Conciliación Facturación: no code of the program needs more
'of them than the user and mode the menu hands on.
Namespace Global.MerchantBLLWinForm

    ''' <summary>
    ''' The constructor only sets an 800x450 client area, a name and a title; the class adds no
    ''' controls or handlers of its own.
    ''' </summary>
    Public Class ListadoDevoluciones
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Set by the caller; nothing in this class reads it.
        ''' </summary>
        Public Property User_ID As String

        Public Sub New()
            Me.ClientSize = New System.Drawing.Size(800, 450)
            Me.Name = "ListadoDevoluciones"
            Me.Text = "Listado Devoluciones"
        End Sub
    End Class

    Public Class RecepcionDevoluciones
        Inherits System.Windows.Forms.Form

        Public Property User_ID As String

        Public Sub New()
            Me.ClientSize = New System.Drawing.Size(800, 450)
            Me.Name = "RecepcionDevoluciones"
            Me.Text = "Listado Recepcion Paquetes"
        End Sub
    End Class

    Public Class RecepcionPaquete
        Inherits System.Windows.Forms.Form

        Public Property User_ID As String

        Public Sub New()
            Me.ClientSize = New System.Drawing.Size(800, 450)
            Me.Name = "RecepcionPaquete"
            Me.Text = "Nuevo Recepcion Paquetes"
        End Sub
    End Class

    ''' <summary>
    ''' The only form here with no user property.
    ''' </summary>
    Public Class ConciliacionFacturacion
        Inherits System.Windows.Forms.Form

        Public Sub New()
            Me.ClientSize = New System.Drawing.Size(800, 450)
            Me.Name = "ConciliacionFacturacion"
            Me.Text = "Conciliación Facturación"
        End Sub
    End Class

    Public Class Reembolsos
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Spelled UserId here but User_ID in the three other forms, so a caller setting it must
        ''' use this exact name.
        ''' </summary>
        Public Property UserId As String
        ''' <summary>
        ''' Held for the caller; nothing in this class reads it.
        ''' </summary>
        Public Property EsEdicion As Boolean

        Public Sub New()
            Me.ClientSize = New System.Drawing.Size(800, 450)
            Me.Name = "Reembolsos"
            Me.Text = "Nuevo Reembolso"
        End Sub
    End Class

End Namespace
