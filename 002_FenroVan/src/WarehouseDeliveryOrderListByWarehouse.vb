' Declares the designer-side half of a Telerik RadForm that shows warehouse delivery orders. It
' holds a DataGridView with select-all and unselect-all links, Telerik buttons, drop-down lists,
' list controls, radio buttons, a date-filter checkbox with two date pickers, and a search box. It
' also exposes public integer and string fields that outside code can read or assign. The
' constructor builds the controls, and Dispose frees the component container before the base form
' tears down.
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WarehouseDeliveryOrderListByWarehouse
    Inherits Telerik.WinControls.UI.RadForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the fields are declared WithEvents, Handles clauses elsewhere in the partial class
    ''' attach to whatever instance each field holds, and assigning a new control to a field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ActionMerchantCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LinkUnselectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LinkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chb_FilterByDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents ChannelStatusLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents StatusIdLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents CustomerIdLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents isCartCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents isKitCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents InventoryAllRB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Inventory0RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Inventory1RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LoadFlagLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WarehouseIdCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CarrierListLB As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' These integers start at 0, so a reader sees 0 until something assigns them; the string
    ''' fields below start as Nothing.
    ''' </summary>
    Public warehouse_id As Integer = 0
    Public asignar_warehouse_id As Integer = 0
    Public dropshipping_warehouse_id As Integer = 0
    Public warranty_type_id As Integer = 0
    Public warranty_comments As String
    Public warranty_tracking_number As String
    Public cancel_reason As String

    ''' <summary>
    ''' The WithEvents fields stay Nothing until InitializeComponent runs, so no control may be
    ''' touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure base RadForm disposal still happens even if disposing the
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), not from
            ' finalization, and is skipped when none was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
