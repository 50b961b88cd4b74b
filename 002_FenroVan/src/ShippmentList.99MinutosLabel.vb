' Builds a shipping order for one sale order, sends it to a carrier HTTP API, and records the
' label and tracking number that come back. _99Minutos_CreateLabel reads the warehouse chosen in
' ShipmentFormCB, the product named by ProductIdLbl and the sale order header. It checks
' dimensions and addresses, assigns a size class, and posts a hand-built JSON body whose string
' values all pass through JsonStringContent. On a "Creado" reply it fetches the label with
' _99Minutos_getLabel_Base64, writes three database records and updates SaleOrderDetailForm.
' Exceptions raised inside the Try show a message box and are logged through _addRequestTrack with
' the API key masked.
Imports MerchantBLLWPF
Imports MerchantBLLWPF.Modelos
Imports MerchantBLLWPF.Shipping_Modelos.CoordinadoraModels
Imports MerchantBLLWPF.Shipping_Modelos
Imports FenroVan.CoordinadoraHelper
Imports MerchantBLLWinForm.CBT
Imports FenroVan.StaticModels
Imports FenroVan.Ultilidades.Ultilidades
Imports MySqlConnector
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Telerik.WinControls
Imports Newtonsoft.Json
Imports MerchantBLLWPF.Shipping_Modelos.SkydropxLabelResponseModels
Imports FenroVan.MassShippingModel
Imports FenroVan.CoordinadoraModelMain
Imports MerchantBLLWPF.Shipping_Modelos.IntelipostModels
Imports Point = iTextSharp.text.Point
Imports MerchantBLLWPF.Shipping_Modelos.PaqueteExpressModels
Imports System.Net.Mail
Imports MerchantBLLWPF.Modelos.CorreoElectronico
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.PackageConfirmationForm
Imports MerchantBLLWPF.Shipping_Modelos.EstafetaModels
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.EstafetaHelper
Imports MerchantBLLWinForm.Utilities
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Telerik.WinControls.UI
Imports MerchantBLLWPF.Shipping_Modelos.MercadoEnviosModels
Imports MerchantBLLWPF.Shipping_Modelos.LogwarenLabelResponseModels
Imports MerchantBLLWPF.Shipping_Modelos.StamplabsModel
Imports MerchantBLLWPF.Shipping_Modelos.GeodisModels
Imports ImageMagick
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.CorreosDeMexicoForms
Imports DocumentFormat.OpenXml.Packaging
Imports System.Security.Cryptography.X509Certificates
Imports Telerik.WinControls.Data
Imports DocumentFormat.OpenXml.Bibliography
Imports Telerik.Charting
Imports Telerik.WinControls.Styles
Imports MerchantBLLWPF.Shipping_Modelos.RedpackServiceModels
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.PackageMaterialForm
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.Skydropx_UI_Forms
Imports MerchantBLLWPF.Shipping_Modelos.HugoPackModels
Imports MerchantBLLWPF.Shipping_Modelos.CorreosDeChileModels
Imports FenroVan.CorreosDeChileEndPoint
Imports MerchantBLLWPF.Shipping_Modelos.MerchantSellerModels
Imports FenroVan.Shipping_LTL_PackageMaterial_Forms.PackageMaterialImportExcelForm
Imports FenroVan.ResponsiveDesignHelper
Imports MerchantBLLWPF.Shipping_Modelos.EfexReferenceModels
Imports MerchantBLLWPF.Shipping_Modelos.HugoPackShipmentModels
Imports MerchantBLLWPF.Modelos.ProductionMode
Imports MerchantBLLWPF.Shipping_Modelos.ForzaAereaModels
Imports MerchantBLLWPF.Shipping_Modelos.TresGuionesModels
Imports DocumentFormat.OpenXml.Drawing.Charts
Imports Paybox.Core.Incubating.Notification
Imports Paybox.P2P.Client
Imports MerchantBLLWPF.Shipping_Modelos.EnvioClickModels
Imports FenroVan.PrintingHelper
Imports Zen.Barcode

Partial Public Class ShippmentList
    Inherits RadForm


    ''' <summary>
    ''' Returns True only after the carrier accepts the order, a label of at least 100 characters
    ''' comes back and all three database writes have run. Every validation failure leaves through
    ''' Exit Function, which returns the Boolean default of False without writing a log entry.
    ''' id_rate becomes the deliveryType sent to the API. carrier_name, service_type and amount are
    ''' used only in the shipping_label_info insert.
    ''' </summary>
    Private Function _99Minutos_CreateLabel(sale_order_id, id_rate, carrier_name, service_type, amount) As Boolean
        Dim source As String = Nothing
        Dim sourceLog As String = Nothing
        Dim sql As New MySqlCommand
        Dim sql2 As New MySqlCommand
        Dim sql3 As New MySqlCommand
        Dim status_created As String

        ' This lookup and the queries below run before the Try, so an empty selection or a failed
        ' query propagates to the caller instead of reaching this method's error message box.
        Dim warehouseId As String = ShipmentFormCB.SelectedValue.ToString
        Dim productId As String = ProductIdLbl.Text

        sql.CommandText = "select * from warehouse where warehouse_id = @warehouse_id;"
        sql.Parameters.AddWithValue("@warehouse_id", warehouseId)
        sql2.CommandText = "select product_id, product_name, weight, height, width, length, seller_sku from product where product_id = @product_id;"
        sql2.Parameters.AddWithValue("@product_id", productId)
        ' Only the first row of each of the three result sets is read. A missing warehouse,
        ' product or order row throws an IndexOutOfRangeException inside the Try, which the catch
        ' reports as a label-creation error.
        sql3.CommandText = "SELECT
            a.sale_order_id,
            a.shipping_recipient,
            a.shipping_address1,
            a.shipping_address2,
            a.shipping_city,
            a.shipping_state,
            a.shippinig_statecode,
            a.shipping_zipcode,
            a.shipping_neighborhood,
            a.shipping_municipality,
            a.shipping_phone,
            a.shipping_cost,
            a.comments
            FROM
            sale_order_header AS a
            WHERE
            a.sale_order_id = @sale_order_id;"
        sql3.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        Dim ds As DataSet = _GetDataSet(sql, "info_from")
        Dim ds2 As DataSet = _GetDataSet(sql2, "info_product")
        Dim ds3 As DataSet = _GetDataSet(sql3, "info_to")

        Dim OriginNombre As Object
        Dim OriginAPaterno As Object
        Dim OriginAMaterno As Object
        Dim OriginEmail As Object

        Dim OriginTelefono As Object
        Dim OriginHaciaEsquemaAddress As Object
        Dim OriginNumeroExt As Object
        Dim OriginCodigoPostal As Object

        Dim DestinoNombre As Object
        Dim DestinoAPaterno As Object
        Dim DestinoAMaterno As Object
        Dim DestinoEmail As Object

        Dim DestinoTelefono As Object
        Dim DestinoAHaciaEsquemaddress As Object
        Dim DestinoNumeroExt As Object
        Dim DestinoCP As Object

        Dim comentario As Object

        Dim weightCm As Double
        Dim alto As Double
        Dim ancho As Double
        Dim largo As Double

        ' sql4 is reused for both configuration reads and, later, for all three writes. The reads
        ' have no parameters; each write clears the parameter list before adding its own.
        Dim sql4 As New MySqlCommand
        sql4.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS';"
        Dim endPoint99minutos As String = _execScalar(sql4)

        ' The API key is embedded in the request body, not in a header, which is why the log copy
        ' built below has to mask it.
        sql4.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS_APIKEY';"
        Dim endpoint99minutosApiKey As String = _execScalar(sql4)

        ' size and cms start empty and stay empty only when the matching weight exceeds 25000
        ' after scaling. That emptiness is the over-limit signal tested further down.
        Dim size As String = ""
        Dim cms As String = ""

        Try
            comentario = ds3.Tables(0).Rows(0)("comments")

            ' The comment is cut to 2000 characters before CR and LF are removed, so the text sent
            ' can be shorter than 2000 characters once line breaks are stripped.
            If Len(comentario) > 2000 Then
                comentario = comentario.ToString().Substring(0, 2000)
            End If
            comentario = comentario.ToString.Replace(Chr(13), String.Empty)
            comentario = comentario.ToString.Replace(Chr(10), String.Empty)

            ' Weight, height, width and length are each rejected when null or not positive, so the
            ' volumetric division below never works from a zero or missing dimension.
            If IsDBNull(ds2.Tables(0).Rows(0)("weight")) Then
                MsgBox("Complete campo Peso para el producto")
                Exit Function
            ElseIf ds2.Tables(0).Rows(0)("weight") <= 0 Then
                MsgBox("Complete campo Peso para el producto")
                Exit Function
            Else
                ' weightCm is assigned here but the size checks below use the separately computed
                ' weight, which is the same product.
                weightCm = ds2.Tables(0).Rows(0)("weight") * 1000
            End If

            If IsDBNull(ds2.Tables(0).Rows(0)("height")) Then
                MsgBox("Complete campo Altura para el producto")
                Exit Function
            ElseIf ds2.Tables(0).Rows(0)("height") <= 0 Then
                MsgBox("Complete campo Altura para el producto")
                Exit Function
            Else
                alto = ds2.Tables(0).Rows(0)("height")
            End If

            If IsDBNull(ds2.Tables(0).Rows(0)("width")) Then
                MsgBox("Complete campo Ancho para el producto")
                Exit Function
            ElseIf ds2.Tables(0).Rows(0)("width") <= 0 Then
                MsgBox("Complete campo Ancho para el producto")
                Exit Function
            Else
                ancho = ds2.Tables(0).Rows(0)("width")
            End If

            If IsDBNull(ds2.Tables(0).Rows(0)("length")) Then
                MsgBox("Complete campo Largo para el producto")
                Exit Function
            ElseIf ds2.Tables(0).Rows(0)("length") <= 0 Then
                MsgBox("Complete campo Largo para el producto")
                Exit Function
            Else
                largo = ds2.Tables(0).Rows(0)("length")
            End If

            Dim VolumetricWeight As Double
            ' Scaling by 1000 puts the physical weight on the same scale as the thresholds below.
            ' For example, a stored weight of 12 becomes 12000, which falls in the "s" band. The
            ' 25000 upper band matches the 25-kilogram limit named in the error message.
            Dim weight As Double = ds2.Tables(0).Rows(0)("weight") * 1000

            ' Worked example: length 40, width 30, height 20 gives 24000 / 5000 = 4.8. Scaling by
            ' 1000 gives 4800, and the ceiling leaves 4800, so cms becomes "xs". The ceiling only
            ' rounds up fractional results of the scaling.
            VolumetricWeight = (ds2.Tables(0).Rows(0)("length") * ds2.Tables(0).Rows(0)("width") * ds2.Tables(0).Rows(0)("height")) / 5000
            VolumetricWeight = VolumetricWeight * 1000
            VolumetricWeight = Math.Ceiling(VolumetricWeight)

            ' cms comes from the volumetric figure and is the value sent as packageSize. size,
            ' from the physical weight, only feeds the over-limit check, so a heavy but small
            ' package is still labelled by its volume class.
            If VolumetricWeight <= 10000 Then
                cms = "xs"
            ElseIf VolumetricWeight <= 15000 Then
                cms = "s"
            ElseIf VolumetricWeight <= 20000 Then
                cms = "m"
            ElseIf VolumetricWeight <= 25000 Then
                cms = "l"
            End If

            If weight <= 10000 Then
                size = "xs"
            ElseIf weight <= 15000 Then
                size = "s"
            ElseIf weight <= 20000 Then
                size = "m"
            ElseIf weight <= 25000 Then
                size = "l"
            End If

            ' The package is refused if either figure passes 25000. For example, a weight of 26
            ' scales to 26000 and leaves size empty, and the dialog then shows
            ' "volumetric/physical" such as "4800/26000".
            If size = "" Or cms = "" Then
                RadMessageBox.Show("El tamaño del paquete excede los 25 Kilogramos Fisicos o Volumetricos : " & VolumetricWeight.ToString & "/" & weight.ToString, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            End If

            ' All three origin name fields take the same contact_name value; only their length
            ' limits differ (200, 50 and 50). A null contact name falls back to a fixed literal in
            ' all three.
            If IsDBNull(ds.Tables(0).Rows(0)("contact_name")) Then
                OriginNombre = "Juan Perez"
                OriginAPaterno = "Juan Perez"
                OriginAMaterno = "Juan Perez"
            Else
                OriginNombre = ds.Tables(0).Rows(0)("contact_name")
                OriginAPaterno = ds.Tables(0).Rows(0)("contact_name")
                OriginAMaterno = ds.Tables(0).Rows(0)("contact_name")

                If Len(OriginNombre) > 200 Then
                    OriginNombre = OriginNombre.ToString().Substring(0, 200)
                End If

                If Len(OriginAPaterno) > 50 Then
                    OriginAPaterno = OriginAPaterno.ToString().Substring(0, 50)
                End If

                If Len(OriginAMaterno) > 50 Then
                    OriginAMaterno = OriginAMaterno.ToString().Substring(0, 50)
                End If
            End If


            ' Null email and phone fall back to fixed literals, so origin contact data never
            ' blocks the request; only missing address parts do.
            If IsDBNull(ds.Tables(0).Rows(0)("contact_email")) Then
                OriginEmail = "juan.perez@remitente.example"
            Else
                OriginEmail = ds.Tables(0).Rows(0)("contact_email")
                If Len(OriginEmail) > 50 Then
                    OriginEmail = OriginEmail.ToString().Substring(0, 50)
                End If
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("contact_phone")) Then
                OriginTelefono = "5550000000"
            Else
                OriginTelefono = ds.Tables(0).Rows(0)("contact_phone")
                If Len(OriginTelefono) > 50 Then
                    OriginTelefono = OriginTelefono.ToString().Substring(0, 50)
                End If
            End If

            ' The origin address is joined as "address_1, address_2, city, state, zipcode", and
            ' any null part aborts the whole request. The result is then cut to 1000 characters
            ' and stripped of CR and LF so it fits the single-line JSON string.
            If (IsDBNull(ds.Tables(0).Rows(0)("address_1"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginHaciaEsquemaAddress = ds.Tables(0).Rows(0)("address_1")
            End If

            If (IsDBNull(ds.Tables(0).Rows(0)("address_2"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress & ", " & (ds.Tables(0).Rows(0)("address_2"))
            End If


            If (IsDBNull(ds.Tables(0).Rows(0)("City"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress & ", " & (ds.Tables(0).Rows(0)("city"))
            End If

            If (IsDBNull(ds.Tables(0).Rows(0)("state"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress & ", " & (ds.Tables(0).Rows(0)("state"))
            End If

            If (IsDBNull(ds.Tables(0).Rows(0)("zipcode"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress & ", " & (ds.Tables(0).Rows(0)("zipcode"))
            End If

            If Len(OriginHaciaEsquemaAddress) > 1000 Then
                OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress.ToString().Substring(0, 1000)
            End If
            OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress.ToString.Replace(Chr(13), String.Empty)
            OriginHaciaEsquemaAddress = OriginHaciaEsquemaAddress.ToString.Replace(Chr(10), String.Empty)

            ' The exterior-number field reuses address_1 and address_2 joined by ", " and is cut
            ' to 20 characters. For example, "Av. Reforma 10" and "Int 3" make 21 characters,
            ' which is trimmed to "Av. Reforma 10, Int ".
            If (IsDBNull(ds.Tables(0).Rows(0)("address_1"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginNumeroExt = ds.Tables(0).Rows(0)("address_1")
            End If

            If (IsDBNull(ds.Tables(0).Rows(0)("address_2"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginNumeroExt = OriginNumeroExt & ", " & (ds.Tables(0).Rows(0)("address_2"))
            End If

            If Len(OriginNumeroExt) > 20 Then
                OriginNumeroExt = OriginNumeroExt.ToString().Substring(0, 20)
            End If

            ' The zipcode is read on its own here as well as inside the joined address, because
            ' the API takes it in a separate codePostalOrigin field.
            If (IsDBNull(ds.Tables(0).Rows(0)("zipcode"))) Then
                RadMessageBox.Show("Sin Codigo Postal", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                OriginCodigoPostal = ds.Tables(0).Rows(0)("zipcode")
            End If

            ' Destination names mirror the origin rule: shipping_recipient fills all three fields,
            ' truncated to 200, 50 and 50. Unlike the origin, a null recipient stops the request
            ' instead of falling back.
            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_recipient"))) Then
                RadMessageBox.Show("Sin informacion de quien recibe", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoNombre = ds3.Tables(0).Rows(0)("shipping_recipient")
                DestinoAPaterno = ds3.Tables(0).Rows(0)("shipping_recipient")
                DestinoAMaterno = ds3.Tables(0).Rows(0)("shipping_recipient")

                If Len(DestinoNombre) > 200 Then
                    DestinoNombre = DestinoNombre.ToString().Substring(0, 200)
                End If

                If Len(DestinoAPaterno) > 50 Then
                    DestinoAPaterno = DestinoAPaterno.ToString().Substring(0, 50)
                End If

                If Len(DestinoAMaterno) > 50 Then
                    DestinoAMaterno = DestinoAMaterno.ToString().Substring(0, 50)
                End If
            End If

            ' The receiver email is always the fixed "-"; the order header query does not select
            ' any email column.
            DestinoEmail = "-"

            ' A null destination phone becomes an empty string rather than an error, so
            ' phoneReceiver can be sent as "".
            If IsDBNull(ds3.Tables(0).Rows(0)("shipping_phone")) Then
                DestinoTelefono = ""
            Else
                DestinoTelefono = ds3.Tables(0).Rows(0)("shipping_phone")
                If Len(DestinoTelefono) > 50 Then
                    DestinoTelefono = DestinoTelefono.ToString().Substring(0, 50)
                End If
            End If

            ' The destination address joins shipping_address1, shipping_address2, city, state,
            ' neighborhood and zipcode in that order. It is then cut to 1000 characters and
            ' stripped of CR and LF, like the origin address.
            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_address1"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = ds3.Tables(0).Rows(0)("shipping_address1")
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_address1"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress & ", " & (ds3.Tables(0).Rows(0)("shipping_address2"))
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_city"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress & ", " & (ds3.Tables(0).Rows(0)("shipping_city"))
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_state"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress & ", " & (ds3.Tables(0).Rows(0)("shipping_state"))
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_neighborhood"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress & ", " & (ds3.Tables(0).Rows(0)("shipping_neighborhood"))
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_zipcode"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress & ", " & (ds3.Tables(0).Rows(0)("shipping_zipcode"))
            End If

            If Len(DestinoAHaciaEsquemaddress) > 1000 Then
                DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress.ToString().Substring(0, 1000)
            End If
            DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress.ToString.Replace(Chr(13), String.Empty)
            DestinoAHaciaEsquemaddress = DestinoAHaciaEsquemaddress.ToString.Replace(Chr(10), String.Empty)

            ' Same 20-character rule as the origin number. shipping_address1 and shipping_address2
            ' are joined and truncated, so long street lines keep only their start.
            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_address1"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoNumeroExt = ds3.Tables(0).Rows(0)("shipping_address1")
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_address2"))) Then
                RadMessageBox.Show("Direccion Incompleta", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoNumeroExt = DestinoNumeroExt & ", " & (ds3.Tables(0).Rows(0)("shipping_address2"))
            End If

            If Len(DestinoNumeroExt) > 20 Then
                DestinoNumeroExt = DestinoNumeroExt.ToString().Substring(0, 20)
            End If

            If (IsDBNull(ds3.Tables(0).Rows(0)("shipping_zipcode"))) Then
                RadMessageBox.Show("Sin Codigo Postal", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                Exit Function
            Else
                DestinoCP = ds3.Tables(0).Rows(0)("shipping_zipcode")
            End If

            ' The path is appended with no separator, so the configured ENDPOINT_99MINUTOS value
            ' has to end with a slash for the URL to be correct.
            endPoint99minutos = endPoint99minutos + "autorization/order"

            Dim request As System.Net.HttpWebRequest
            Dim response As HttpWebResponse = Nothing
            Dim reader As StreamReader
            Dim respStr As String

            request = DirectCast(WebRequest.Create(endPoint99minutos), HttpWebRequest)

            request.Headers("cache-control") = "no-cache"
            request.Method = "POST"
            request.ContentType = "application/json"

            ' The body is built by string concatenation, so each interpolated value goes through
            ' JsonStringContent to escape quotes, backslashes and control characters. Without
            ' that, a quote in a comment or address would break the JSON. Fixed fields send
            ' cash-on-delivery and insurance as disabled with zero amounts, and both countries are
            ' sent as "MEX".
            source = "{""apikey"": """ & JsonStringContent(endpoint99minutosApiKey) & """," & vbCrLf &
                        "                        ""deliveryType"": """ & JsonStringContent(id_rate) & """," & vbCrLf &
                        "                        ""packageSize"": """ & JsonStringContent(cms) & """,  " & vbCrLf &
                        "                        ""notes"": """ & JsonStringContent(comentario) & """," & vbCrLf &
                        "                        ""cahsOnDelivery"": ""False""," & vbCrLf &
                        "                        ""amountCash"": ""0""," & vbCrLf &
                        "                        ""SecurePackage"": ""false""," & vbCrLf &
                        "                        ""amountSecure"": ""0""," & vbCrLf &
                        "                        ""receivedId"": """"," & vbCrLf &
                        "                        ""origin"": {" & vbCrLf &
                        "                             ""sender"": """ & JsonStringContent(OriginNombre) & """," & vbCrLf &
                        "                             ""nameSender"": """ & JsonStringContent(OriginAPaterno) & """," & vbCrLf &
                        "                             ""lastNameSender"": """ & JsonStringContent(OriginAMaterno) & """," & vbCrLf &
                        "                             ""emailSender"":""" & JsonStringContent(OriginEmail) & """," & vbCrLf &
                        "                             ""phoneSender"": """ & JsonStringContent(OriginTelefono) & """," & vbCrLf &
                        "                             ""addressOrigin"": """ & JsonStringContent(OriginHaciaEsquemaAddress) & """," & vbCrLf &
                        "                             ""numberOrigin"": """ & JsonStringContent(OriginNumeroExt) & """," & vbCrLf &
                        "                             ""codePostalOrigin"": """ & JsonStringContent(OriginCodigoPostal) & """," & vbCrLf &
                        "                             ""country"": ""MEX""}," & vbCrLf &
                        "                        ""destination"": {" & vbCrLf &
                        "                             ""receiver"": """ & JsonStringContent(DestinoNombre) & """," & vbCrLf &
                        "                             ""nameReceiver"": """ & JsonStringContent(DestinoAPaterno) & """," & vbCrLf &
                        "                             ""lastNameReceiver"": """ & JsonStringContent(DestinoAMaterno) & """," & vbCrLf &
                        "                             ""emailReceiver"": """ & JsonStringContent(DestinoEmail) & """," & vbCrLf &
                        "                             ""phoneReceiver"": """ & JsonStringContent(DestinoTelefono) & """," & vbCrLf &
                        "                             ""addressDestination"": """ & JsonStringContent(DestinoAHaciaEsquemaddress) & """," & vbCrLf &
                        "                             ""numberDestination"": """ & JsonStringContent(DestinoNumeroExt) & """," & vbCrLf &
                        "                             ""codePostalDestination"": """ & JsonStringContent(DestinoCP) & """," & vbCrLf &
                        "                             ""country"": ""MEX""}" & vbCrLf &
                        "                     }"

            ' The key is matched in its escaped form, the same text placed in the body. An empty
            ' key skips masking because String.Replace throws on an empty search string.
            sourceLog = If(String.IsNullOrEmpty(endpoint99minutosApiKey), source, source.Replace(JsonStringContent(endpoint99minutosApiKey), "********"))

            ' The request body is encoded as UTF-8 and written in full before GetResponse is
            ' called; closing the request stream first is what lets the request be sent.
            Dim dataS As Byte() = UTF8Encoding.UTF8.GetBytes(source)
            Using requestStream As Stream = request.GetRequestStream()
                requestStream.Write(dataS, 0, dataS.Count)
            End Using

            ' HttpWebRequest.GetResponse throws a WebException for error HTTP statuses. In that
            ' case respStr is never set, and the catch logs the exception text instead of the
            ' carrier's reply body.
            response = request.GetResponse()
            Using response
                reader = New StreamReader(response.GetResponseStream())
                Using reader
                    respStr = reader.ReadToEnd()
                End Using
            End Using

            ' Only the first entry of Message is examined. An empty list makes First() throw,
            ' which lands in the catch like any other failure.
            Dim respuesta99Min As Modelos.AttributesRespuestaEtiqueta99Minutos = JsonConvert.DeserializeObject(Of Modelos.AttributesRespuestaEtiqueta99Minutos)(respStr)
            Dim status As String = respuesta99Min.Message.First().MessageMessage.ToString

            ' Only the exact, case-sensitive status "Creado" counts as success. Any other status
            ' throws with the raw reply body as the message, so the catch shows and logs what the
            ' carrier returned.
            If status = "Creado" Then

                ' The numeric counter, not the tracking id field, is what this method stores and
                ' shows as the tracking number, and it is also what the label request is keyed on.
                Dim counter As Long = respuesta99Min.Message.First().Reason.Counter
                Dim trackingIDda As String = respuesta99Min.Message.First().Reason.Trackingid
                Dim clientId As String = respuesta99Min.Message.First().Reason.Clienid
                Dim created As DateTimeOffset = respuesta99Min.Message.First().Reason.Created
                Dim label As String = _99Minutos_getLabel_Base64(counter)


                ' A label shorter than 100 characters is treated as an empty document. This path
                ' returns False without calling _addRequestTrack, even though the carrier has
                ' already created the order.
                If Len(label) < 100 Then
                    MsgBox("No se pudo generar guia: Documento Vacio", vbCritical, "Error")
                    Return False
                End If

                ' The label is saved first, then the order header's tracking number, then the
                ' billing record. Each write is its own _InsertUpdateData call, so if a later one
                ' throws, the earlier rows are already written when control reaches the catch.
                sql4.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                sql4.Parameters.Clear()
                sql4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                sql4.Parameters.AddWithValue("@tracking_number", counter.ToString())
                sql4.Parameters.AddWithValue("@tracking_base64", label)
                _InsertUpdateData(sql4)

                sql4.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                sql4.Parameters.Clear()
                sql4.Parameters.AddWithValue("@tracking_number", counter.ToString())
                sql4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                _InsertUpdateData(sql4)

                ' shipment_type is fixed at 1 in the SQL, and the user id is read from the MDI
                ' parent's label text at the moment of the insert.
                sql4.CommandText = "INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id,@tracking_number,@carrier_name,@service_type,@shipment_cost,1,@user_id, NOW());"
                sql4.Parameters.Clear()
                sql4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                sql4.Parameters.AddWithValue("@tracking_number", counter.ToString())
                sql4.Parameters.AddWithValue("@carrier_name", carrier_name)
                sql4.Parameters.AddWithValue("@service_type", service_type)
                sql4.Parameters.AddWithValue("@shipment_cost", amount)
                sql4.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                _InsertUpdateData(sql4)

                ' The counter is shown on the open detail form, and the success log entry is keyed
                ' by that form's SaleOrderIdTxt instead of the sale_order_id argument. The two
                ' must refer to the same order for the log to match.
                SaleOrderDetailForm.TrackingNumberTxt.Text = counter
                MsgBox("Se creo correctamente la guia para este pedido: " & counter, vbInformation, "Aviso")
                _addRequestTrack(sourceLog, respStr, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "99Min")
                Return True
            Else
                ' Throwing here sends a rejected reply through the same message box and logging
                ' path as transport or parsing errors.
                Throw New Exception(respStr)
            End If

        Catch ex As Exception
            ' If the failure happens before the request body is built, sourceLog is still Nothing
            ' and the log receives no request.
            status_created = ex.Message
            ' The message box shows ex.Message. For a rejected order that is the full reply body
            ' thrown above; for network errors it is the WebException text.
            MsgBox("Ocurrio un error al crear guia: " + Environment.NewLine + ex.Message, vbCritical, "Error")
            _addRequestTrack(sourceLog, status_created, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "99Min")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Produces the inside of a JSON string literal: Newtonsoft's JsonConvert.ToString escapes the
    ''' text and wraps it in quotes, and Substring drops the first and last characters. Example: a"b
    ''' becomes "a\"b" and then a\"b. Nothing and DBNull both become an empty string, so null
    ''' database fields are sent as "".
    ''' </summary>
    Private Shared Function JsonStringContent(value As Object) As String
        Dim text As String = If(value Is Nothing OrElse IsDBNull(value), String.Empty, Convert.ToString(value))
        Dim quoted As String = JsonConvert.ToString(text)
        Return quoted.Substring(1, quoted.Length - 2)
    End Function

End Class
