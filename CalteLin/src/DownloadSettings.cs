/*
 * Holds the values for one download and insert: a URL template, the two customer values that fill
 * it, the HTTP timeout, and the database target. XmlSerializer writes only the first four; the
 * connection string and table name are set on each call.
 */
using System;
using System.Runtime.InteropServices;
using System.Xml.Serialization;

namespace CalteLin
{
    [ComVisible(false)]
    public class DownloadSettings
    {
        public DownloadSettings()
        {
            // Ten minutes; PartsDownloader converts this to 600,000 ms.
            TimeoutMinutes = 10;
        }

        public String UrlFormatString { get; set; }
        public String CustomerCode { get; set; }
        public String CustomerId { get; set; }
        public Int32 TimeoutMinutes { get; set; }

        [XmlIgnore]
        public String ConnectionString { get; set; }

        [XmlIgnore]
        public String TableName { get; set; }

        public String GetFormattedUrl()
        {
            // {0} receives CustomerCode and {1} CustomerId; for example "x/{0}?k={1}" with "111"
            // and "ab" gives "x/111?k=ab".
            return String.Format(UrlFormatString, CustomerCode, CustomerId);
        }

        public static DownloadSettings NewTestSettings()
        {
            return new DownloadSettings
                       {
                           CustomerCode = "949",
                           CustomerId = "YOUR-ACCESS-KEY",
                           UrlFormatString =
                               @"https://www.catalog-host.example/vendor-security/catalog/{0}?access-key={1}"
                       };
        }

        /// <summary>
        /// Placeholder text describing what each field should hold; used when no saved settings can
        /// be read.
        /// </summary>
        public static DownloadSettings NewExampleSettings()
        {
            return new DownloadSettings
                       {
                           CustomerCode = "Catalog number, like '111'",
                           CustomerId = "Guid, like 7296xxc9-4fxx-11xx-b4xx-7xx473f5cce7",
                           UrlFormatString =
                               @"https://example.com/example-security/catalog/{0}?access-key={1}"
                       };
        }
    }
}
