/*
 * Builds FedEx ship requests from three database rows, sends them through ClienteSoap and reads
 * each reply as ProcessShipmentReply. CreaGuia sends shipper, recipient and one package, and
 * records the service type in Tipo once a reply is read. CreaCartaPorte sends the same package
 * again with the label's tracking number and judges acceptance by the reply's severity. A fault or
 * HTTP failure is thrown by ClienteSoap.
 */
using System;
using System.Data;
using MerchantBLLWPF.wsFedexShip;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// FedEx ship client: label and waybill (carta porte) for an order, from the warehouse
    /// (info_from), order (info_to) and product (info_product) rows. The ship service is at
    /// appSettings "wsFedexShip_url".
    /// </summary>
    public class clsFedex
    {
        /// <summary>
        /// ClienteSoap uses this as the namespace of the operation element and builds the
        /// SOAPAction header from it as Ns#operation.
        /// </summary>
        private const string Ns = "http://fedex.com/ws/ship/v26";
        private const string Servicio = "FEDEX_EXPRESS_SAVER";

        /// <summary>
        /// Service type of the last label, stored with it.
        /// </summary>
        public string Tipo { get; private set; }

        public ProcessShipmentReply CreaGuia(DataRow info_from, DataRow info_to, DataRow info_product, string sale_order_id, string purchase_order_id)
        {
            RequestedShipment envio = new RequestedShipment
            {
                ServiceType = Servicio,
                PackagingType = "YOUR_PACKAGING",
                CustomerReference = sale_order_id,
                Shipper = new Party
                {
                    PersonName = Texto(info_from["contact_name"]),
                    CompanyName = Texto(info_from["company"]),
                    PhoneNumber = Texto(info_from["contact_phone"]),
                    StreetLines = Texto(info_from["address_1"]) + " " + Texto(info_from["address_2"]),
                    City = Texto(info_from["city"]),
                    StateOrProvinceCode = Texto(info_from["statecode"]),
                    PostalCode = Texto(info_from["zipcode"]),
                    CountryCode = "MX"
                },
                Recipient = new Party
                {
                    PersonName = Texto(info_to["shipping_recipient"]),
                    PhoneNumber = Texto(info_to["shipping_phone"]),
                    StreetLines = Texto(info_to["shipping_address1"]) + " " + Texto(info_to["shipping_address2"]),
                    City = Texto(info_to["shipping_city"]),
                    StateOrProvinceCode = Texto(info_to["shippinig_statecode"]),
                    PostalCode = Texto(info_to["shipping_zipcode"]),
                    CountryCode = "MX"
                },
                RequestedPackageLineItems = new[] { Paquete(info_product, info_to) }
            };
            // The first Body element of the reply is read as ProcessShipmentReply whatever its
            // name. A fault throws here, so Tipo keeps its earlier value.
            ProcessShipmentReply reply = ClienteSoap.Lee<ProcessShipmentReply>(
                ClienteSoap.Invoca(ClienteSoap.Url("wsFedexShip"), Ns, "processShipment", ("RequestedShipment", envio)));
            Tipo = Servicio;
            return reply;
        }

        /// <summary>
        /// Sends the waybill of a shipment already labelled; true when FedEx accepts it.
        /// </summary>
        public bool CreaCartaPorte(DataRow info_from, DataRow info_to, DataRow info_product, string sale_order_id, string purchase_order_id, string tracking_number)
        {
            CartaPorte carta = new CartaPorte
            {
                TrackingNumber = tracking_number,
                OriginPostalCode = Texto(info_from["zipcode"]),
                DestinationPostalCode = Texto(info_to["shipping_zipcode"]),
                Package = Paquete(info_product, info_to)
            };
            ProcessShipmentReply reply = ClienteSoap.Lee<ProcessShipmentReply>(
                ClienteSoap.Invoca(ClienteSoap.Url("wsFedexShip"), Ns, "uploadCartaPorte", ("CartaPorte", carta)));
            // Only ERROR and FAILURE count as a rejection. Any other severity returns true.
            return reply.HighestSeverity != NotificationSeverityType.ERROR && reply.HighestSeverity != NotificationSeverityType.FAILURE;
        }

        /// <summary>
        /// Both requests use this, so the waybill describes the same package as the label. The
        /// quantity comes from the order row, not the product row.
        /// </summary>
        private static RequestedPackageLineItem Paquete(DataRow info_product, DataRow info_to)
        {
            // The (int) cast truncates the decimal quantity, e.g. 2.9 becomes 2. An empty cell
            // gives 0.
            return new RequestedPackageLineItem
            {
                Weight = Numero(info_product["weight"]),
                Length = Numero(info_product["length"]),
                Width = Numero(info_product["width"]),
                Height = Numero(info_product["height"]),
                ItemDescription = Texto(info_product["seller_sku"]) + " " + Texto(info_product["product_name"]),
                Quantity = (int)Numero(info_to["quantity"])
            };
        }

        /// <summary>
        /// Convert.ToString gives an empty string for null or DBNull, so an empty address_2 leaves
        /// a trailing space in StreetLines.
        /// </summary>
        private static string Texto(object valor) => Convert.ToString(valor);

        /// <summary>
        /// An empty cell becomes 0. Other values go through Convert.ToDecimal with the current
        /// culture, so reading text such as "1.5" depends on its decimal separator.
        /// </summary>
        private static decimal Numero(object valor) => valor is DBNull ? 0 : Convert.ToDecimal(valor);
    }
}
