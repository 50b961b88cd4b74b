namespace MerchantBLLWPF.wsFedexShip
{
    /// <summary>
    /// Reply of the FedEx ship service to a processShipment request (made by clsFedex.CreaGuia).
    /// </summary>
    public class ProcessShipmentReply
    {
        public NotificationSeverityType HighestSeverity { get; set; }
        public Notification[] Notifications { get; set; }
        public CompletedShipmentDetail CompletedShipmentDetail { get; set; }
    }

    public enum NotificationSeverityType
    {
        ERROR,
        FAILURE,
        NOTE,
        SUCCESS,
        WARNING
    }

    public class Notification
    {
        public string Message { get; set; }
    }

    public class CompletedShipmentDetail
    {
        public TrackingId MasterTrackingId { get; set; }
        public CompletedPackageDetail[] CompletedPackageDetails { get; set; }
    }

    public class TrackingId
    {
        public string TrackingNumber { get; set; }
    }

    public class CompletedPackageDetail
    {
        public ShippingDocument Label { get; set; }
    }

    /// <summary>
    /// A label; each part holds the document bytes (PDF).
    /// </summary>
    public class ShippingDocument
    {
        public ShippingDocumentPart[] Parts { get; set; }
    }

    public class ShippingDocumentPart
    {
        public byte[] Image { get; set; }
    }
}

namespace MerchantBLLWPF.wsFedexShip
{
    /// <summary>
    /// processShipment request (clsFedex.CreaGuia): sender, recipient and the package.
    /// </summary>
    public class RequestedShipment
    {
        public string ServiceType { get; set; }
        public string PackagingType { get; set; }
        public string CustomerReference { get; set; }
        public Party Shipper { get; set; }
        public Party Recipient { get; set; }
        public RequestedPackageLineItem[] RequestedPackageLineItems { get; set; }
    }

    public class Party
    {
        public string PersonName { get; set; }
        public string CompanyName { get; set; }
        public string PhoneNumber { get; set; }
        public string StreetLines { get; set; }
        public string City { get; set; }
        public string StateOrProvinceCode { get; set; }
        public string PostalCode { get; set; }
        public string CountryCode { get; set; }
    }

    /// <summary>
    /// Weight in kg, sizes in cm.
    /// </summary>
    public class RequestedPackageLineItem
    {
        public decimal Weight { get; set; }
        public decimal Length { get; set; }
        public decimal Width { get; set; }
        public decimal Height { get; set; }
        public string ItemDescription { get; set; }
        public int Quantity { get; set; }
    }

    /// <summary>
    /// uploadCartaPorte request (clsFedex.CreaCartaPorte); the reply has the shape of a
    /// ProcessShipmentReply without the shipment detail.
    /// </summary>
    public class CartaPorte
    {
        public string TrackingNumber { get; set; }
        public string OriginPostalCode { get; set; }
        public string DestinationPostalCode { get; set; }
        public RequestedPackageLineItem Package { get; set; }
    }
}
