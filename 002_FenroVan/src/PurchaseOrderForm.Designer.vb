<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseOrderForm
    Inherits Telerik.WinControls.UI.RadForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PurchaseOrderIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.PurchaseOrderIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.SupplierLbl = New Telerik.WinControls.UI.RadLabel()
        Me.SupplierCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.CompanyIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.CompanyIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.PurchaseTypeIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.PurchaseTypeIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.PaymentFormLbl = New Telerik.WinControls.UI.RadLabel()
        Me.PaymentFormTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.ReferenceLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ReferenceTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.NumberDaoLbl = New Telerik.WinControls.UI.RadLabel()
        Me.NumberDaoTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.PedimentoLbl = New Telerik.WinControls.UI.RadLabel()
        Me.PedimentoTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.AppointmentDateLbl = New Telerik.WinControls.UI.RadLabel()
        Me.AppointmentDateDTP = New System.Windows.Forms.DateTimePicker()
        Me.AppointmentContactLbl = New Telerik.WinControls.UI.RadLabel()
        Me.AppointmentContactTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.CommentsLbl = New Telerik.WinControls.UI.RadLabel()
        Me.CommentsTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.StatusLbl = New Telerik.WinControls.UI.RadLabel()
        Me.StatusCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button4 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ProductIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ProductIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.QuantityLbl = New Telerik.WinControls.UI.RadLabel()
        Me.QuantityTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.CostTaxIncLbl = New Telerik.WinControls.UI.RadLabel()
        Me.CostTaxIncTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.CostTaxExcLbl = New Telerik.WinControls.UI.RadLabel()
        Me.CostTaxExcTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.DiscountLbl = New Telerik.WinControls.UI.RadLabel()
        Me.DiscountTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.LineReferenceLbl = New Telerik.WinControls.UI.RadLabel()
        Me.LineReferenceTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.SaleDetailIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.SaleDetailIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PurchaseOrderIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurchaseOrderIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurchaseTypeIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurchaseTypeIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaymentFormLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaymentFormTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberDaoLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberDaoTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PedimentoLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PedimentoTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppointmentDateLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppointmentContactLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppointmentContactTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxIncLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxIncTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxExcLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxExcTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineReferenceLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineReferenceTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleDetailIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleDetailIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PurchaseOrderIdLbl)
        Me.GroupBox1.Controls.Add(Me.PurchaseOrderIdTXT)
        Me.GroupBox1.Controls.Add(Me.SupplierLbl)
        Me.GroupBox1.Controls.Add(Me.SupplierCB)
        Me.GroupBox1.Controls.Add(Me.CompanyIdLbl)
        Me.GroupBox1.Controls.Add(Me.CompanyIdTXT)
        Me.GroupBox1.Controls.Add(Me.PurchaseTypeIdLbl)
        Me.GroupBox1.Controls.Add(Me.PurchaseTypeIdTXT)
        Me.GroupBox1.Controls.Add(Me.PaymentFormLbl)
        Me.GroupBox1.Controls.Add(Me.PaymentFormTXT)
        Me.GroupBox1.Controls.Add(Me.ReferenceLbl)
        Me.GroupBox1.Controls.Add(Me.ReferenceTXT)
        Me.GroupBox1.Controls.Add(Me.NumberDaoLbl)
        Me.GroupBox1.Controls.Add(Me.NumberDaoTXT)
        Me.GroupBox1.Controls.Add(Me.PedimentoLbl)
        Me.GroupBox1.Controls.Add(Me.PedimentoTXT)
        Me.GroupBox1.Controls.Add(Me.AppointmentDateLbl)
        Me.GroupBox1.Controls.Add(Me.AppointmentDateDTP)
        Me.GroupBox1.Controls.Add(Me.AppointmentContactLbl)
        Me.GroupBox1.Controls.Add(Me.AppointmentContactTXT)
        Me.GroupBox1.Controls.Add(Me.CommentsLbl)
        Me.GroupBox1.Controls.Add(Me.CommentsTXT)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.StatusLbl)
        Me.GroupBox1.Controls.Add(Me.StatusCB)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1080, 165)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PurchaseOrderIdLbl
        '
        Me.PurchaseOrderIdLbl.Location = New System.Drawing.Point(6, 18)
        Me.PurchaseOrderIdLbl.Name = "PurchaseOrderIdLbl"
        Me.PurchaseOrderIdLbl.Size = New System.Drawing.Size(26, 18)
        Me.PurchaseOrderIdLbl.TabIndex = 1
        Me.PurchaseOrderIdLbl.Text = "OC:"
        '
        'PurchaseOrderIdTXT
        '
        Me.PurchaseOrderIdTXT.ReadOnly = True
        Me.PurchaseOrderIdTXT.Location = New System.Drawing.Point(34, 16)
        Me.PurchaseOrderIdTXT.Name = "PurchaseOrderIdTXT"
        Me.PurchaseOrderIdTXT.Size = New System.Drawing.Size(60, 20)
        Me.PurchaseOrderIdTXT.TabIndex = 2
        '
        'SupplierLbl
        '
        Me.SupplierLbl.Location = New System.Drawing.Point(106, 18)
        Me.SupplierLbl.Name = "SupplierLbl"
        Me.SupplierLbl.Size = New System.Drawing.Size(68, 18)
        Me.SupplierLbl.TabIndex = 3
        Me.SupplierLbl.Text = "Proveedor:"
        '
        'SupplierCB
        '
        Me.SupplierCB.DropDownAnimationEnabled = True
        Me.SupplierCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.SupplierCB.Location = New System.Drawing.Point(176, 16)
        Me.SupplierCB.Name = "SupplierCB"
        Me.SupplierCB.Size = New System.Drawing.Size(200, 20)
        Me.SupplierCB.TabIndex = 4
        '
        'CompanyIdLbl
        '
        Me.CompanyIdLbl.Location = New System.Drawing.Point(388, 18)
        Me.CompanyIdLbl.Name = "CompanyIdLbl"
        Me.CompanyIdLbl.Size = New System.Drawing.Size(62, 18)
        Me.CompanyIdLbl.TabIndex = 5
        Me.CompanyIdLbl.Text = "Compañia:"
        '
        'CompanyIdTXT
        '
        Me.CompanyIdTXT.Location = New System.Drawing.Point(452, 16)
        Me.CompanyIdTXT.Name = "CompanyIdTXT"
        Me.CompanyIdTXT.Size = New System.Drawing.Size(50, 20)
        Me.CompanyIdTXT.TabIndex = 6
        Me.CompanyIdTXT.Text = "1"
        '
        'PurchaseTypeIdLbl
        '
        Me.PurchaseTypeIdLbl.Location = New System.Drawing.Point(514, 18)
        Me.PurchaseTypeIdLbl.Name = "PurchaseTypeIdLbl"
        Me.PurchaseTypeIdLbl.Size = New System.Drawing.Size(56, 18)
        Me.PurchaseTypeIdLbl.TabIndex = 7
        Me.PurchaseTypeIdLbl.Text = "Tipo OC:"
        '
        'PurchaseTypeIdTXT
        '
        Me.PurchaseTypeIdTXT.Location = New System.Drawing.Point(572, 16)
        Me.PurchaseTypeIdTXT.Name = "PurchaseTypeIdTXT"
        Me.PurchaseTypeIdTXT.Size = New System.Drawing.Size(50, 20)
        Me.PurchaseTypeIdTXT.TabIndex = 8
        Me.PurchaseTypeIdTXT.Text = "1"
        '
        'PaymentFormLbl
        '
        Me.PaymentFormLbl.Location = New System.Drawing.Point(634, 18)
        Me.PaymentFormLbl.Name = "PaymentFormLbl"
        Me.PaymentFormLbl.Size = New System.Drawing.Size(92, 18)
        Me.PaymentFormLbl.TabIndex = 9
        Me.PaymentFormLbl.Text = "Forma de pago:"
        '
        'PaymentFormTXT
        '
        Me.PaymentFormTXT.Location = New System.Drawing.Point(728, 16)
        Me.PaymentFormTXT.Name = "PaymentFormTXT"
        Me.PaymentFormTXT.Size = New System.Drawing.Size(100, 20)
        Me.PaymentFormTXT.TabIndex = 10
        '
        'ReferenceLbl
        '
        Me.ReferenceLbl.Location = New System.Drawing.Point(6, 46)
        Me.ReferenceLbl.Name = "ReferenceLbl"
        Me.ReferenceLbl.Size = New System.Drawing.Size(74, 18)
        Me.ReferenceLbl.TabIndex = 11
        Me.ReferenceLbl.Text = "Referencia:"
        '
        'ReferenceTXT
        '
        Me.ReferenceTXT.Location = New System.Drawing.Point(82, 44)
        Me.ReferenceTXT.Name = "ReferenceTXT"
        Me.ReferenceTXT.Size = New System.Drawing.Size(140, 20)
        Me.ReferenceTXT.TabIndex = 12
        '
        'NumberDaoLbl
        '
        Me.NumberDaoLbl.Location = New System.Drawing.Point(234, 46)
        Me.NumberDaoLbl.Name = "NumberDaoLbl"
        Me.NumberDaoLbl.Size = New System.Drawing.Size(56, 18)
        Me.NumberDaoLbl.TabIndex = 13
        Me.NumberDaoLbl.Text = "No. DAO:"
        '
        'NumberDaoTXT
        '
        Me.NumberDaoTXT.Location = New System.Drawing.Point(292, 44)
        Me.NumberDaoTXT.Name = "NumberDaoTXT"
        Me.NumberDaoTXT.Size = New System.Drawing.Size(100, 20)
        Me.NumberDaoTXT.TabIndex = 14
        '
        'PedimentoLbl
        '
        Me.PedimentoLbl.Location = New System.Drawing.Point(404, 46)
        Me.PedimentoLbl.Name = "PedimentoLbl"
        Me.PedimentoLbl.Size = New System.Drawing.Size(68, 18)
        Me.PedimentoLbl.TabIndex = 15
        Me.PedimentoLbl.Text = "Pedimento:"
        '
        'PedimentoTXT
        '
        Me.PedimentoTXT.Location = New System.Drawing.Point(474, 44)
        Me.PedimentoTXT.Name = "PedimentoTXT"
        Me.PedimentoTXT.Size = New System.Drawing.Size(120, 20)
        Me.PedimentoTXT.TabIndex = 16
        '
        'AppointmentDateLbl
        '
        Me.AppointmentDateLbl.Location = New System.Drawing.Point(6, 74)
        Me.AppointmentDateLbl.Name = "AppointmentDateLbl"
        Me.AppointmentDateLbl.Size = New System.Drawing.Size(38, 18)
        Me.AppointmentDateLbl.TabIndex = 17
        Me.AppointmentDateLbl.Text = "Cita:"
        '
        'AppointmentDateDTP
        '
        Me.AppointmentDateDTP.Location = New System.Drawing.Point(46, 72)
        Me.AppointmentDateDTP.Name = "AppointmentDateDTP"
        Me.AppointmentDateDTP.Size = New System.Drawing.Size(150, 20)
        Me.AppointmentDateDTP.TabIndex = 18
        '
        'AppointmentContactLbl
        '
        Me.AppointmentContactLbl.Location = New System.Drawing.Point(208, 74)
        Me.AppointmentContactLbl.Name = "AppointmentContactLbl"
        Me.AppointmentContactLbl.Size = New System.Drawing.Size(92, 18)
        Me.AppointmentContactLbl.TabIndex = 19
        Me.AppointmentContactLbl.Text = "Contacto cita:"
        '
        'AppointmentContactTXT
        '
        Me.AppointmentContactTXT.Location = New System.Drawing.Point(302, 72)
        Me.AppointmentContactTXT.Name = "AppointmentContactTXT"
        Me.AppointmentContactTXT.Size = New System.Drawing.Size(160, 20)
        Me.AppointmentContactTXT.TabIndex = 20
        '
        'CommentsLbl
        '
        Me.CommentsLbl.Location = New System.Drawing.Point(6, 102)
        Me.CommentsLbl.Name = "CommentsLbl"
        Me.CommentsLbl.Size = New System.Drawing.Size(80, 18)
        Me.CommentsLbl.TabIndex = 21
        Me.CommentsLbl.Text = "Comentarios:"
        '
        'CommentsTXT
        '
        Me.CommentsTXT.Location = New System.Drawing.Point(88, 100)
        Me.CommentsTXT.Name = "CommentsTXT"
        Me.CommentsTXT.Size = New System.Drawing.Size(420, 20)
        Me.CommentsTXT.TabIndex = 22
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(520, 100)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 23)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Guardar"
        '
        'StatusLbl
        '
        Me.StatusLbl.Location = New System.Drawing.Point(6, 134)
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(56, 18)
        Me.StatusLbl.TabIndex = 24
        Me.StatusLbl.Text = "Estatus:"
        '
        'StatusCB
        '
        Me.StatusCB.DropDownAnimationEnabled = True
        Me.StatusCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.StatusCB.Location = New System.Drawing.Point(64, 132)
        Me.StatusCB.Name = "StatusCB"
        Me.StatusCB.Size = New System.Drawing.Size(150, 20)
        Me.StatusCB.TabIndex = 25
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(226, 132)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 23)
        Me.Button4.TabIndex = 26
        Me.Button4.Text = "Cambiar Estatus"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ProductIdLbl)
        Me.GroupBox3.Controls.Add(Me.ProductIdTXT)
        Me.GroupBox3.Controls.Add(Me.QuantityLbl)
        Me.GroupBox3.Controls.Add(Me.QuantityTXT)
        Me.GroupBox3.Controls.Add(Me.CostTaxIncLbl)
        Me.GroupBox3.Controls.Add(Me.CostTaxIncTXT)
        Me.GroupBox3.Controls.Add(Me.CostTaxExcLbl)
        Me.GroupBox3.Controls.Add(Me.CostTaxExcTXT)
        Me.GroupBox3.Controls.Add(Me.DiscountLbl)
        Me.GroupBox3.Controls.Add(Me.DiscountTXT)
        Me.GroupBox3.Controls.Add(Me.LineReferenceLbl)
        Me.GroupBox3.Controls.Add(Me.LineReferenceTXT)
        Me.GroupBox3.Controls.Add(Me.SaleDetailIdLbl)
        Me.GroupBox3.Controls.Add(Me.SaleDetailIdTXT)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1080, 50)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Agregar partida"
        '
        'ProductIdLbl
        '
        Me.ProductIdLbl.Location = New System.Drawing.Point(6, 20)
        Me.ProductIdLbl.Name = "ProductIdLbl"
        Me.ProductIdLbl.Size = New System.Drawing.Size(62, 18)
        Me.ProductIdLbl.TabIndex = 28
        Me.ProductIdLbl.Text = "Producto:"
        '
        'ProductIdTXT
        '
        Me.ProductIdTXT.Location = New System.Drawing.Point(70, 18)
        Me.ProductIdTXT.Name = "ProductIdTXT"
        Me.ProductIdTXT.Size = New System.Drawing.Size(60, 20)
        Me.ProductIdTXT.TabIndex = 29
        '
        'QuantityLbl
        '
        Me.QuantityLbl.Location = New System.Drawing.Point(142, 20)
        Me.QuantityLbl.Name = "QuantityLbl"
        Me.QuantityLbl.Size = New System.Drawing.Size(62, 18)
        Me.QuantityLbl.TabIndex = 30
        Me.QuantityLbl.Text = "Cantidad:"
        '
        'QuantityTXT
        '
        Me.QuantityTXT.Location = New System.Drawing.Point(206, 18)
        Me.QuantityTXT.Name = "QuantityTXT"
        Me.QuantityTXT.Size = New System.Drawing.Size(45, 20)
        Me.QuantityTXT.TabIndex = 31
        '
        'CostTaxIncLbl
        '
        Me.CostTaxIncLbl.Location = New System.Drawing.Point(263, 20)
        Me.CostTaxIncLbl.Name = "CostTaxIncLbl"
        Me.CostTaxIncLbl.Size = New System.Drawing.Size(80, 18)
        Me.CostTaxIncLbl.TabIndex = 32
        Me.CostTaxIncLbl.Text = "Costo c/IVA:"
        '
        'CostTaxIncTXT
        '
        Me.CostTaxIncTXT.Location = New System.Drawing.Point(345, 18)
        Me.CostTaxIncTXT.Name = "CostTaxIncTXT"
        Me.CostTaxIncTXT.Size = New System.Drawing.Size(60, 20)
        Me.CostTaxIncTXT.TabIndex = 33
        '
        'CostTaxExcLbl
        '
        Me.CostTaxExcLbl.Location = New System.Drawing.Point(417, 20)
        Me.CostTaxExcLbl.Name = "CostTaxExcLbl"
        Me.CostTaxExcLbl.Size = New System.Drawing.Size(80, 18)
        Me.CostTaxExcLbl.TabIndex = 34
        Me.CostTaxExcLbl.Text = "Costo s/IVA:"
        '
        'CostTaxExcTXT
        '
        Me.CostTaxExcTXT.Location = New System.Drawing.Point(499, 18)
        Me.CostTaxExcTXT.Name = "CostTaxExcTXT"
        Me.CostTaxExcTXT.Size = New System.Drawing.Size(60, 20)
        Me.CostTaxExcTXT.TabIndex = 35
        '
        'DiscountLbl
        '
        Me.DiscountLbl.Location = New System.Drawing.Point(571, 20)
        Me.DiscountLbl.Name = "DiscountLbl"
        Me.DiscountLbl.Size = New System.Drawing.Size(56, 18)
        Me.DiscountLbl.TabIndex = 36
        Me.DiscountLbl.Text = "Desc. %:"
        '
        'DiscountTXT
        '
        Me.DiscountTXT.Location = New System.Drawing.Point(629, 18)
        Me.DiscountTXT.Name = "DiscountTXT"
        Me.DiscountTXT.Size = New System.Drawing.Size(35, 20)
        Me.DiscountTXT.TabIndex = 37
        Me.DiscountTXT.Text = "0"
        '
        'LineReferenceLbl
        '
        Me.LineReferenceLbl.Location = New System.Drawing.Point(676, 20)
        Me.LineReferenceLbl.Name = "LineReferenceLbl"
        Me.LineReferenceLbl.Size = New System.Drawing.Size(74, 18)
        Me.LineReferenceLbl.TabIndex = 38
        Me.LineReferenceLbl.Text = "Referencia:"
        '
        'LineReferenceTXT
        '
        Me.LineReferenceTXT.Location = New System.Drawing.Point(752, 18)
        Me.LineReferenceTXT.Name = "LineReferenceTXT"
        Me.LineReferenceTXT.Size = New System.Drawing.Size(70, 20)
        Me.LineReferenceTXT.TabIndex = 39
        '
        'SaleDetailIdLbl
        '
        Me.SaleDetailIdLbl.Location = New System.Drawing.Point(834, 20)
        Me.SaleDetailIdLbl.Name = "SaleDetailIdLbl"
        Me.SaleDetailIdLbl.Size = New System.Drawing.Size(92, 18)
        Me.SaleDetailIdLbl.TabIndex = 40
        Me.SaleDetailIdLbl.Text = "Partida venta:"
        '
        'SaleDetailIdTXT
        '
        Me.SaleDetailIdTXT.Location = New System.Drawing.Point(928, 18)
        Me.SaleDetailIdTXT.Name = "SaleDetailIdTXT"
        Me.SaleDetailIdTXT.Size = New System.Drawing.Size(50, 20)
        Me.SaleDetailIdTXT.TabIndex = 41
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(990, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 23)
        Me.Button2.TabIndex = 42
        Me.Button2.Text = "Agregar"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1080, 280)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1074, 261)
        Me.DataGridView1.TabIndex = 44
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 23)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "Actualizar Partidas"
        '
        'PurchaseOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1080, 500)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "PurchaseOrderForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Orden de Compra"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PurchaseOrderIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurchaseOrderIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurchaseTypeIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurchaseTypeIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentFormLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentFormTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberDaoLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberDaoTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PedimentoLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PedimentoTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppointmentDateLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppointmentContactLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppointmentContactTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxIncLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxIncTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxExcLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxExcTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineReferenceLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineReferenceTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleDetailIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleDetailIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PurchaseOrderIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PurchaseOrderIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SupplierCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CompanyIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CompanyIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PurchaseTypeIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PurchaseTypeIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PaymentFormLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PaymentFormTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ReferenceLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ReferenceTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NumberDaoLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents NumberDaoTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PedimentoLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PedimentoTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents AppointmentDateLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AppointmentDateDTP As System.Windows.Forms.DateTimePicker
    Friend WithEvents AppointmentContactLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AppointmentContactTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CommentsLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommentsTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents StatusLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents StatusCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Button4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents QuantityLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QuantityTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxIncLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CostTaxIncTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxExcLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CostTaxExcTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DiscountLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DiscountTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LineReferenceLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LineReferenceTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleDetailIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SaleDetailIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
End Class
