/*
 * Data classes for an order payload: items, client profile, shipping address with per-item
 * logistics entries, invoice packages with tracking and courier status, and named totals. They
 * hold only get/set properties with camelCase names, so a serializer matching by property name
 * binds them without attributes. Several members are typed object, so they take whatever value is
 * assigned, and readers must check the runtime type before use.
 */
using System;
using System.Collections.Generic;

namespace MerchantBLLWPF.Modelos
{
    public class Item
    {
        public string id { get; set; }
        public int quantity { get; set; }
        public string seller { get; set; }
        /// <summary>
        /// price and unitMultiplier are doubles, so amounts carry binary floating-point rounding
        /// rather than exact decimal cents.
        /// </summary>
        public double price { get; set; }
        public string measurementUnit { get; set; }
        public double unitMultiplier { get; set; }
        public bool isGift { get; set; }
        public string name { get; set; }
    }

    public class ClientProfileData
    {
        /// <summary>
        /// The id and most corporate and document fields are object, so a number, string or null
        /// can all be stored here.
        /// </summary>
        public object id { get; set; }
        public string email { get; set; }
        public string firstName { get; set; }
        public string lastName { get; set; }
        public object documentType { get; set; }
        public object document { get; set; }
        public string phone { get; set; }
        public object corporateName { get; set; }
        public object tradeName { get; set; }
        public object corporateDocument { get; set; }
        public object stateInscription { get; set; }
        public object corporatePhone { get; set; }
        public bool isCorporate { get; set; }
        public object userProfileId { get; set; }
    }

    public class Address
    {
        public string addressType { get; set; }
        public string receiverName { get; set; }
        public string addressId { get; set; }
        public string postalCode { get; set; }
        public string city { get; set; }
        public string state{ get; set; }
        public string country { get; set; }
        public string street { get; set; }
        public string number { get; set; }
        public string neighborhood { get; set; }
        public string complement { get; set; }
        public string reference { get; set; }
    }

    public class LogisticsInfo
    {
        public int itemIndex { get; set; }
        public string selectedSla { get; set; }
        public string lockTTL { get; set; }
        public string shippingEstimate { get; set; }
        public double price { get; set; }
        public object deliveryWindow { get; set; }
        public string deliveryCompany { get; set; }
    }

    public class ShippingData
    {
        public object id { get; set; }
        public Address address { get; set; }
        /// <summary>
        /// Logistics entries sit in a list beside the single address.
        /// </summary>
        public List<LogisticsInfo> logisticsInfo { get; set; }
    }

    public class OpenTextField
    {
        public object value { get; set; }
    }

    public class CourierStatus
    {
        public string status { get; set; }
        public bool finished { get; set; }
    }

    /// <summary>
    /// Line items inside a package: unlike Item, itemIndex is object, and the type has no seller,
    /// name or unit fields.
    /// </summary>
    public class Item2
    {
        public object itemIndex { get; set; }
        public string id { get; set; }
        public int quantity { get; set; }
        public double price { get; set; }
    }

    public class Package
    {
        public string courier { get; set; }
        public double invoiceValue { get; set; }
        public string trackingNumber { get; set; }
        public string invoiceNumber { get; set; }
        public object invoiceUrl { get; set; }
        /// <summary>
        /// issuanceDate is a non-nullable DateTime, so when no value is set it holds
        /// DateTime.MinValue rather than null.
        /// </summary>
        public DateTime issuanceDate { get; set; }
        public object invoiceKey { get; set; }
        public string trackingUrl { get; set; }
        public string embeddedInvoice { get; set; }
        public string type { get; set; }
        /// <summary>
        /// Courier status is a nested object holding a status text and a finished flag.
        /// </summary>
        public CourierStatus courierStatus { get; set; }
        public List<Item2> items { get; set; }
        public object urlTrackingLabel { get; set; }
    }

    public class PackageAttachment
    {
        public List<Package> packages { get; set; }
    }

    public class Total
    {
        /// <summary>
        /// A total pairs an id and display name with a double value.
        /// </summary>
        public string id { get; set; }
        public string name { get; set; }
        public double value { get; set; }
    }
}
