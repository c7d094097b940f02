// Stand-in for the IdParser library: reads the text that a driver-licence barcode scanner types (the AAMVA
// PDF417 layout: a header starting with '@' and "ANSI " or "AAMVA", then one element a line, a three-letter code
// followed by its value) into an IdentificationCard. Text that is not such a card is not read: under Strict
// validation (the only level the program asks for) Parse throws.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;

namespace IdParser
{
    public enum Validation
    {
        Strict
    }

    public class Name
    {
        public string First { get; internal set; } = "";
        public string Last { get; internal set; } = "";
    }

    public class Address
    {
        public string StreetLine1 { get; internal set; } = "";
        public string StreetLine2 { get; internal set; } = "";
        public string City { get; internal set; } = "";
        public string JurisdictionCode { get; internal set; } = "";
        public string PostalCode { get; internal set; } = "";
    }

    public class IdentificationCard
    {
        public string IdNumber { get; internal set; } = "";
        public Name Name { get; } = new Name();
        public Address Address { get; } = new Address();
        public DateTime DateOfBirth { get; internal set; }
    }

    public static class Barcode
    {
        public static IdentificationCard Parse(string rawPdf417Input, Validation validationLevel)
        {
            var card = new IdentificationCard();
            string text = rawPdf417Input ?? "";
            bool hasHeader = text.TrimStart().StartsWith("@") && (text.Contains("ANSI ") || text.Contains("AAMVA"));
            var elements = new Dictionary<string, string>();
            foreach (string line in Regex.Split(text, "[\r\n\u001e]+"))
            {
                // The first element follows the subfile type ("DL") on the same line.
                var m = Regex.Match(line.Trim(), "(?:^|DL)(D[A-Z]{2})(.*)$");
                if (!m.Success) continue;
                string code = m.Groups[1].Value, value = m.Groups[2].Value.Trim();
                if (!elements.ContainsKey(code)) elements[code] = value;
            }
            if (!hasHeader || !elements.ContainsKey("DAQ"))
                throw new ArgumentException("The input is not a driver-licence barcode: no card was read.");

            card.IdNumber = Get(elements, "DAQ");
            string last = Get(elements, "DCS"), first = Get(elements, "DAC");
            if (first.Length == 0) first = Get(elements, "DCT");
            if (last.Length == 0) last = Get(elements, "DAB");
            if (first.Length == 0) first = Get(elements, "DBP");
            string full = Get(elements, "DAA");
            if (last.Length == 0 && full.Length > 0)
            {
                string[] parts = full.Split(',', '$');
                last = parts[0].Trim();
                if (first.Length == 0 && parts.Length > 1) first = parts[1].Trim();
            }
            card.Name.Last = last;
            card.Name.First = first;
            card.Address.StreetLine1 = Get(elements, "DAG");
            card.Address.StreetLine2 = Get(elements, "DAH");
            card.Address.City = Get(elements, "DAI");
            card.Address.JurisdictionCode = Get(elements, "DAJ");
            card.Address.PostalCode = Get(elements, "DAK");
            card.DateOfBirth = ParseDate(Get(elements, "DBB"));
            return card;
        }

        private static string Get(Dictionary<string, string> elements, string code)
        {
            string v;
            return elements.TryGetValue(code, out v) ? v : "";
        }

        /// <summary>Eight digits, month first (MMDDCCYY) or year first (CCYYMMDD); anything else gives no date.</summary>
        private static DateTime ParseDate(string value)
        {
            DateTime d;
            if (value.Length != 8) return DateTime.MinValue;
            if (DateTime.TryParseExact(value, "MMddyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            if (DateTime.TryParseExact(value, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            return DateTime.MinValue;
        }
    }
}
