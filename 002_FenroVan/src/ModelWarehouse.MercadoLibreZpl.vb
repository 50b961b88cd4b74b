' Downloads a shipment's shipping label as ZPL, caches it on disk per sale order, and stamps the
' sale order id, product id, seller SKU and quantity onto it. The access token comes from the
' m_configuration table. The label arrives as a zip, which is extracted under the guias folder,
' and the text file inside is read line by line. The first recognised anchor command gets four
' extra text fields added after it. If no anchor matches during reading, a second pass searches
' the whole collected text, and as a last resort inserts the fields before ^XZ.
Imports System.IO.Compression
Imports MySqlConnector

Partial Module ModelWarehouse
    ''' <summary>
    ''' Untyped parameters arrive as Object and are joined into ZPL text with &amp;. Returns the
    ''' edited label, the text built so far if reading fails, or "0" if fetching or opening fails.
    ''' </summary>
    Function _getMLLabelZPL(sale_order_id, sale_order_detail_id, shipment_id, rename, customer_id, product_id, seller_sku, quantity) As String
        ' Untyped, so it holds Object. It stays Nothing when the label file is empty, and that
        ' Nothing is what gets returned.
        Dim result
        Dim cmd As New MySqlCommand
        Dim targetPath As String = "C:\MerchantExportCBT\guias"
        ' The zip is named after the sale order, e.g. sale order 123 becomes guias\123.zip.
        Dim csvFileName As String = sale_order_id & ".zip"
        Dim MLM_ACCESS_TOKEN As String
        Dim rq As String
        Dim name_account = "MLCBT"
        If Not IO.Directory.Exists(targetPath) Then
            IO.Directory.CreateDirectory(targetPath)
        End If
        Try
            Dim unZipTargetPath As String = "C:\MerchantExportCBT\guias\" & sale_order_id
            ' The extracted folder marks the cache, so the label is downloaded only once. If
            ' extraction fails, the folder is removed so a later call downloads the label
            ' again.
            If Not IO.Directory.Exists(unZipTargetPath) Then
                ' The setting name is built from the prefix plus name_account, so the row read is
                ' MLM_ACCESS_TOKEN_MLCBT.
                cmd.CommandText = "select `value` from m_configuration where `name` = 'MLM_ACCESS_TOKEN_" & name_account & "'"
                MLM_ACCESS_TOKEN = _execScalar(cmd)
                ' zpl2 asks the service for ZPL text rather than a PDF. The token travels in the
                ' query string.
                rq = System.Configuration.ConfigurationManager.AppSettings("MercadoLibreHost") & "/shipment_labels?shipment_ids=" & shipment_id &
                     "&response_type=zpl2" &
                     "&access_token=" & MLM_ACCESS_TOKEN
                Using webclientDownloadLabel As New Net.WebClient()
                    webclientDownloadLabel.DownloadFile(rq, targetPath & "\" & csvFileName)
                End Using
                ' The folder is created just before extraction, so ExtractToDirectory writes into
                ' an empty folder.
                IO.Directory.CreateDirectory(unZipTargetPath)
                Try
                    ZipFile.ExtractToDirectory(targetPath & "\" & csvFileName, unZipTargetPath)
                Catch
                    IO.Directory.Delete(unZipTargetPath, True)
                    Throw
                End Try
            End If
            ' The file name inside the zip is fixed. If it is absent, the open throws and the
            ' outer catch returns "0".
            Using reader As New IO.StreamReader(IO.Path.Combine(unZipTargetPath, "Etiqueta de envio.txt"))
                Dim line As String
                Dim last_line As Boolean = False
                Dim eti = False
                ' The first line seeds result with no trailing newline, so the next appended line
                ' follows it directly.
                line = reader.ReadLine()
                result = line
                Try
                    ' vbNullString is Nothing, so the loop runs only when the file has a first
                    ' line.
                    While ((line IsNot vbNullString))
                        Console.WriteLine(line)
                        line = reader.ReadLine
                        ' Reaching end of file is the only normal exit, so last_line is True after
                        ' every complete read.
                        If IsNothing(line) Then
                            last_line = True
                            Exit While
                        End If
                        ' Lines holding this graphic command are left out of result, but they are
                        ' still tested for anchors below.
                        If InStr(1, line, "^GFB,192,192,3") > 0 Then
                            line = line
                        Else
                            result += line & vbNewLine
                        End If
                        If eti = False Then
                            If InStr(1, line, "^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS") > 0 Then
                                result += line.Replace("^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS", "^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS ^FO478,460^AdN,0,0^FWN^FH\^FDso: " & sale_order_id & "^FS ^FO478,480^AdN,0,0^FWN^FH\^FDsku: " & product_id & "^FS ^FO478,500^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO478,520^AdN,0,0^FWN^FH\^FDqty: " & quantity & "^FS") & vbNewLine
                                eti = True
                            ElseIf InStr(1, line, "^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS") > 0 Then ' serial
                                result += line.Replace("^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS", "^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS ^FO135,385^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO135,405^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO135,425^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO135,445^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                                eti = True
                            ElseIf InStr(1, line, "^FX CUSTOM_DATA") > 0 Then
                                result += line.Replace("^FX CUSTOM_DATA", "^FX CUSTOM_DATA ^FO235,585^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,605^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,625^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO235,645^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                                eti = True
                            ElseIf InStr(1, line, "^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS") > 0 Then  ' xa,b
                                result += line.Replace("^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS", "^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS ^FO235,685^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,705^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,725^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO235,745^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                                eti = True
                            ElseIf InStr(1, line, "^FDRef:^FS") > 0 Then ' xa,d
                                result += line.Replace("^FDRef:^FS", "^FDRef:^FS ^FO235,685^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,705^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,725^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO235,745^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                                eti = True
                            ElseIf InStr(1, result, "^FO693,200^A0N,,22^FDOrigin:^FS") > 0 Then ' lk
                                result = result.Replace("^FO693,200^A0N,,22^FDOrigin:^FS", "^FO693,200^A0N,,22^FDOrigin:^FS ^FO600,820^AdN,0,0^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO600,840^AdN,0,0^FWN^FH\^FDsku:" & product_id & "^FS ^FO600,860^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO600,880^AdN,0,0^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                                eti = True
                            End If
                        End If
                    End While
                    ' A second pass runs only when no anchor matched during reading. It searches
                    ' the whole text, and Replace rewrites every occurrence of the anchor.
                    If last_line = True And eti = False Then
                        ' This branch and the serial and Ref branches leave eti unset. Nothing
                        ' reads eti afterwards, so the result is unaffected.
                        If InStr(1, result, "^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS") > 0 Then
                            result = result.Replace("^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS", "^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS ^FO478,460^AdN,0,0^FWN^FH\^FDso: " & sale_order_id & "^FS ^FO478,480^AdN,0,0^FWN^FH\^FDsku: " & product_id & "^FS ^FO478,500^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO478,520^AdN,0,0^FWN^FH\^FDqty: " & quantity & "^FS") & vbNewLine
                        ElseIf InStr(1, result, "^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS") > 0 Then ' serial
                            result = result.Replace("^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS", "^FO135,365^A0N,23,23^FWN^FH\^FDOTROS^FS ^FO135,385^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO135,405^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO135,425^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO135,445^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                        ElseIf InStr(1, result, "^FX CUSTOM_DATA") > 0 Then
                            result = result.Replace("^FX CUSTOM_DATA", "^FX CUSTOM_DATA ^FO235,585^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,605^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,625^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO235,645^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                            eti = True
                        ElseIf InStr(1, result, "^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS") > 0 Then  ' xa,b
                            result = result.Replace("^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS", "^FO28,415^A0N,40,35^FWN^FH^FDDESTINATARIO^FS ^FO235,685^A0N,23,23^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,705^A0N,23,23^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,725^A0N,23,23^FWN^FH\^FD" & seller_sku & "^FS ^FO235,745^A0N,23,23^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                            eti = True
                        ElseIf InStr(1, result, "^FDRef:^FS") > 0 Then ' xa,d
                            ' The Ref fallback places the fields with ^FT at x 12, not at the ^FO
                            ' positions the loop uses.
                            result = result.Replace("^FDRef:^FS", "^FDRef:^FS ^FT12,662^A0N,,21^FDso:" & sale_order_id & "^FS ^FT12,682^A0N,,21^FDsku:" & product_id & "^FS ^FT12,702^A0N,,21^FD" & seller_sku & "^FS ^FT12,722^A0N,,21^FDqty:" & quantity & "^FS") & vbNewLine
                        ElseIf InStr(1, result, "^FO693,200^A0N,,22^FDOrigin:^FS") > 0 Then ' lk
                            result = result.Replace("^FO693,200^A0N,,22^FDOrigin:^FS", "^FO693,200^A0N,,22^FDOrigin:^FS ^FO600,820^AdN,0,0^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO600,840^AdN,0,0^FWN^FH\^FDsku:" & product_id & "^FS ^FO600,860^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO600,880^AdN,0,0^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                            eti = True
                        ElseIf InStr(1, result, "O07FF8,,::::::::::::::^FS") > 0 Then
                            result = result.Replace("O07FF8,,::::::::::::::^FS", "O07FF8,,::::::::::::::^FS ^FO28,100^AdN,0,0^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO28,120^AdN,0,0^FWN^FH\^FDsku:" & product_id & "^FS ^FO28,140^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO28,160^AdN,0,0^FWN^FH\^FDqty:" & quantity & "^FS") & vbNewLine
                        Else
                            ' When no anchor exists at all, the fields go before every ^XZ end
                            ' command, so each label in a multi-label file gets them.
                            result = result.Replace("^XZ", "^FO235,660^AdN,0,0^FWN^FH\^FDso:" & sale_order_id & "^FS ^FO235,680^AdN,0,0^FWN^FH\^FDsku:" & product_id & "^FS ^FO235,700^AdN,0,0^FWN^FH\^FD" & seller_sku & "^FS ^FO235,720^AdN,0,0^FWN^FH\^FDqty:" & quantity & "^FS ^XZ") & vbNewLine
                            eti = True
                        End If
                    End If
                    Return result
                Catch ex As Exception
                    ' A failure while reading or editing still returns whatever text was built up
                    ' to that point.
                    Return result
                End Try
            End Using
        Catch ex As Exception
            ' "0" signals that the token lookup, download, extraction or file open failed.
            Return "0"
        End Try
    End Function
End Module
