' A Telerik RadForm whose designer-generated fields hold its controls: buttons, a link label, a
' date checkbox with two date pickers, four list boxes, radio buttons, combo boxes, a search text
' box and labels. It also exposes public integer and string fields for other code to set or read.
' The constructor runs InitializeComponent to build the controls. Dispose releases the component
' container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class WarehouseDeliveryOrderList
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events, and Friend
    ''' makes each control reachable from other code in the assembly.
    ''' </summary>
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LinkSelectAll As LinkLabel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents chb_FilterByDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents ChannelStatusLB As ListBox
    Friend WithEvents StatusIdLB As ListBox
    Friend WithEvents SupplierIdLB As ListBox
    Friend WithEvents CustomerIdLB As ListBox
    Friend WithEvents isCartCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents isKitCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents InventoryAllRB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents OrderTypeCB As ComboBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Inventory0RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Inventory1RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LoadFlagLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CarrierListLB As ComboBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' The integer fields start at 0 and the String fields at Nothing until the code using the form
    ''' assigns them.
    ''' </summary>
    Public warehouse_id As Integer = 0
    Public asignar_warehouse_id As Integer = 0
    Public dropshipping_warehouse_id As Integer = 0
    Public new_selected_location_id_mostrador As Integer = 0
    Public warranty_type_id As Integer = 0
    Public warranty_comments As String
    Public warranty_tracking_number As String
    Public cancel_reason As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base RadForm disposal run even if disposing the container
        ' throws.
        Try
            ' components is Nothing when no container was created, and disposing is False on a
            ' finalizer call, where managed objects must be left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
