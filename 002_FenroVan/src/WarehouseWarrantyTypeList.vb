' Loads the warranty types from the database into a combo box, then on the button click checks the
' comment text and copies the chosen type, the comment and a fixed tracking text into fields of
' WarehouseDeliveryOrderList before disposing the form.
Imports MySqlConnector

Public Class WarehouseWarrantyTypeList

    Private Sub WarehouseWarrantyTypeList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim oSQLcmd As New MySqlCommand

        oSQLcmd.CommandText = "SELECT warranty_type_id, warranty_name FROM warranty_type"
        Dim DS As DataSet = ModelMain._GetDataSet(oSQLcmd, "ds_warehouse_list")

        With WarrantyTypeIdCB
            .DataSource = DS.Tables(0)
            .DisplayMember = "warranty_name"
            .ValueMember = "warranty_type_id"
            ' Preselects the first row so that SelectedValue holds a type id when the button is
            ' clicked.
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim lWarrantyTypeId As Integer = CInt(WarrantyTypeIdCB.SelectedValue.ToString)
        Dim SWarrantyComment As String = WarrantyCommentsTXT.Text
        Dim STrackingNumber As String = "Las guias ya no se guardan aqui"


        ' Comments of three characters or fewer are rejected. For example, "ok" has length 2, so
        ' nothing is copied and the form stays open.
        If Len(SWarrantyComment) <= 3 Then
            MsgBox("Escriba sus comentarios", vbCritical, "Error")
            Exit Sub
        End If

        WarehouseDeliveryOrderList.warranty_type_id = lWarrantyTypeId
        WarehouseDeliveryOrderList.warranty_comments = SWarrantyComment
        WarehouseDeliveryOrderList.warranty_tracking_number = STrackingNumber
        ' The form is disposed only after all three fields have been set.
        Me.Dispose()

    End Sub
End Class
