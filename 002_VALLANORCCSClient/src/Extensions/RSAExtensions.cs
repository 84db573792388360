/*
 * Loads and saves RSA keys as RSAKeyValue XML through ImportParameters and ExportParameters alone,
 * with each component base64-encoded. A public-only string round-trips to a public-only key.
 */
using System;
using System.Security.Cryptography;
using System.Xml.Linq;

namespace VALLANOR.CCS.Client.Extensions
{
    /// <summary>
    /// The RSAKeyValue XML form of a key (Modulus, Exponent, P, Q, DP, DQ, InverseQ, D in base64),
    /// read and written without RSA.FromXmlString/ToXmlString, which .NET Standard platforms may
    /// not support.
    /// </summary>
    internal static class RSAExtensions
    {
        public static void FromXmlString2(this RSA rsa, string xmlString)
        {
            // Throws XmlException on malformed XML. The root name is not checked; only the child
            // elements are read, by name and case-sensitively.
            var root = XElement.Parse(xmlString);
            byte[] Read(string name)
            {
                var value = root.Element(name)?.Value;
                // A missing or blank element gives null, so XML with only Modulus and Exponent
                // imports a public key. A value that is not base64 throws FormatException.
                return string.IsNullOrWhiteSpace(value) ? null : Convert.FromBase64String(value);
            }

            rsa.ImportParameters(new RSAParameters
            {
                Modulus = Read("Modulus"),
                Exponent = Read("Exponent"),
                P = Read("P"),
                Q = Read("Q"),
                DP = Read("DP"),
                DQ = Read("DQ"),
                InverseQ = Read("InverseQ"),
                D = Read("D")
            });
        }

        public static string ToXmlString2(this RSA rsa, bool includePrivateParameters)
        {
            var parameters = rsa.ExportParameters(includePrivateParameters);
            var root = new XElement("RSAKeyValue",
                new XElement("Modulus", Convert.ToBase64String(parameters.Modulus)),
                new XElement("Exponent", Convert.ToBase64String(parameters.Exponent)));
            // Private parts are written only when asked for, so ToXmlString2(false) yields just
            // Modulus and Exponent.
            if (includePrivateParameters)
            {
                root.Add(
                    new XElement("P", Convert.ToBase64String(parameters.P)),
                    new XElement("Q", Convert.ToBase64String(parameters.Q)),
                    new XElement("DP", Convert.ToBase64String(parameters.DP)),
                    new XElement("DQ", Convert.ToBase64String(parameters.DQ)),
                    new XElement("InverseQ", Convert.ToBase64String(parameters.InverseQ)),
                    new XElement("D", Convert.ToBase64String(parameters.D)));
            }

            // DisableFormatting puts the whole key on one line with no indentation.
            return root.ToString(SaveOptions.DisableFormatting);
        }
    }
}
