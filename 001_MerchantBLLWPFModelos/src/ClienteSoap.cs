using System;
using System.Configuration;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Web.Services.Protocols;
using System.Xml;
using System.Xml.Serialization;

namespace MerchantBLLWPF
{
    /// <summary>
    /// SOAP 1.1 call shared by the service clients of the library (wsRedPack,
    /// SERVERParametrosPortTypeClient, clsFedex). The operation element carries the service namespace; the
    /// arguments are unqualified elements in the order given. A fault becomes a SoapException.
    /// </summary>
    internal static class ClienteSoap
    {
        private const string SoapEnv = "http://schemas.xmlsoap.org/soap/envelope/";

        /// <summary>
        /// The endpoint of a service is the appSettings value named after it, e.g. "wsRedPack_url".
        /// </summary>
        internal static string Url(string servicio)
        {
            return ConfigurationManager.AppSettings[servicio + "_url"];
        }

        /// <summary>
        /// Posts the envelope and returns the first element of the reply's Body (the
        /// "...Response" element). A null argument is left out; an array argument is written as
        /// one element per item; an object is written with XmlSerializer under the argument name.
        /// </summary>
        internal static XmlElement Invoca(string url, string ns, string operacion, params (string nombre, object valor)[] argumentos)
        {
            StringBuilder sb = new StringBuilder();
            using (XmlWriter w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("soap", "Envelope", SoapEnv);
                w.WriteStartElement("soap", "Body", SoapEnv);
                w.WriteStartElement("ns", operacion, ns);
                foreach (var (nombre, valor) in argumentos)
                {
                    if (valor is Array lista)
                    {
                        foreach (object item in lista)
                            Escribe(w, nombre, item);
                    }
                    else if (valor != null)
                    {
                        Escribe(w, nombre, valor);
                    }
                }
                w.WriteEndElement();
                w.WriteEndElement();
                w.WriteEndElement();
            }

            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.Method = "POST";
            request.ContentType = "text/xml; charset=utf-8";
            request.Headers.Add("SOAPAction", "\"" + ns + "#" + operacion + "\"");
            byte[] datos = Encoding.UTF8.GetBytes(sb.ToString());
            using (Stream s = request.GetRequestStream())
                s.Write(datos, 0, datos.Length);

            XmlElement respuesta;
            try
            {
                using (WebResponse response = request.GetResponse())
                    respuesta = PrimerElementoDelBody(response);
            }
            catch (WebException ex) when (ex.Response != null)
            {
                // A fault comes back with HTTP 500; a reply that is not a fault keeps the
                // WebException.
                respuesta = null;
                try
                {
                    respuesta = PrimerElementoDelBody(ex.Response);
                }
                catch (XmlException)
                {
                }
                if (respuesta?.LocalName != "Fault")
                    throw;
            }

            if (respuesta != null && respuesta.LocalName == "Fault" && respuesta.NamespaceURI == SoapEnv)
            {
                // The message is the fault text followed by the detail's XML, so a status element
                // sent in either one can be read from ex.Message.
                throw new SoapException(respuesta["faultstring"]?.InnerText + respuesta["detail"]?.InnerXml,
                    new XmlQualifiedName(respuesta["faultcode"]?.InnerText ?? ""));
            }

            return respuesta;
        }

        /// <summary>
        /// Reads an element written by XmlSerializer (unqualified members), whatever its name.
        /// </summary>
        internal static T Lee<T>(XmlElement elemento)
        {
            XmlSerializer xs = new XmlSerializer(typeof(T), new XmlRootAttribute(elemento.LocalName) { Namespace = elemento.NamespaceURI });
            return (T)xs.Deserialize(new XmlNodeReader(elemento));
        }

        private static void Escribe(XmlWriter w, string nombre, object valor)
        {
            if (valor is string || valor.GetType().IsPrimitive)
            {
                w.WriteElementString(nombre, valor is bool b ? XmlConvert.ToString(b) : Convert.ToString(valor, CultureInfo.InvariantCulture));
            }
            else
            {
                XmlSerializerNamespaces sinPrefijos = new XmlSerializerNamespaces();
                sinPrefijos.Add("", "");
                new XmlSerializer(valor.GetType(), new XmlRootAttribute(nombre) { Namespace = "" }).Serialize(w, valor, sinPrefijos);
            }
        }

        private static XmlElement PrimerElementoDelBody(WebResponse response)
        {
            XmlDocument doc = new XmlDocument();
            using (Stream s = response.GetResponseStream())
                doc.Load(s);
            return doc.DocumentElement?["Body", SoapEnv]?.ChildNodes.OfType<XmlElement>().FirstOrDefault();
        }
    }
}
