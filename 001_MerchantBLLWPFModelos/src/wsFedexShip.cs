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
