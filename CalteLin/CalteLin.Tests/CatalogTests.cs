/*
 * Checks that PartsDownloader fetches a catalog as XML over HTTP and that PartsInserter writes its
 * part elements into a named SQL table, reading the results back with _Scalar on the one shared
 * connection string. Insert runs twice on the same document, yet only two rows are expected, so a
 * rerun must replace the table's rows rather than add to them. The range test answers the download
 * itself with an HttpListener: when a Range header comes, it sends 206 and the bytes from the
 * requested offset.
 */
using System;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Xml;
using Xunit;

namespace CalteLin.Tests
{
    /// <summary>
    /// Against the SQL Server stand-in (127.0.0.1,14330) and the catalog stand-in (127.0.0.1:18080)
    /// that test.sh starts.
    /// </summary>
    public class CatalogTests
    {
        private const String _ConnectionString = "Data Source=127.0.0.1,14330;Initial Catalog=Sandbox;User ID=QualelixUser;Password=x";

        /// <summary>
        /// Opens a fresh connection for each call and returns the first column of the first row;
        /// ExecuteScalar gives DBNull.Value for a stored NULL, which the check on part 8 relies on.
        /// </summary>
        private static Object _Scalar(String sql)
        {
            using (var connection = new SqlConnection(_ConnectionString))
            using (var cmd = new SqlCommand(sql, connection))
            {
                connection.Open();
                return cmd.ExecuteScalar();
            }
        }

        /// <summary>
        /// The template's {0} takes CustomerCode and its {1} takes CustomerId, so _Settings("111")
        /// asks for catalog 111 with the key test-key.
        /// </summary>
        private static DownloadSettings _Settings(String catalog)
        {
            return new DownloadSettings
            {
                UrlFormatString = "http://127.0.0.1:18080/catalog/{0}?access-key={1}",
                CustomerCode = catalog,
                CustomerId = "test-key",
                ConnectionString = _ConnectionString,
                TableName = "PSA_Import"
            };
        }

        [Fact]
        public void Insert_DropsRecreatesAndFillsTheTable()
        {
            var document = new XmlDocument();
            document.LoadXml("<catalog><part id='7'><vendor>  V1  </vendor><manPartNo>M7</manPartNo><partNo>P7</partNo><price>1.25</price>" +
                             "<desc>" + new String('d', 300) + "</desc><msrp>2</msrp><discontinue>true</discontinue><lastModified>2026-01-02T03:04:05</lastModified></part>" +
                             "<part id='8'><vendor></vendor><partNo>P8</partNo></part></catalog>");
            var inserter = new PartsInserter();
            var culture = Thread.CurrentThread.CurrentCulture;
            // A locale whose decimal separator is a comma reads the catalog's prices the same.
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                Assert.True(inserter.Insert(_ConnectionString, "Test_Import", document));
                Assert.True(inserter.Insert(_ConnectionString, "Test_Import", document));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
            Assert.Equal(2, Convert.ToInt32(_Scalar("select count(*) from Test_Import")));
            // The vendor text has spaces on both sides, and they must be trimmed away.
            Assert.Equal("V1", _Scalar("select Vendor from Test_Import where PartId = 7"));
            // The 300-character desc element must come back cut to 248 characters.
            Assert.Equal(248, ((String)_Scalar("select [Desc] from Test_Import where PartId = 7")).Length);
            // Under de-DE the dot is a group separator, so a culture-bound parse of 1.25 would
            // give 125; the check demands 1.25.
            Assert.Equal(1.25m, _Scalar("select Price from Test_Import where PartId = 7"));
            Assert.Equal(true, _Scalar("select Discontinue from Test_Import where PartId = 7"));
            // Part 8 has an empty vendor element, which must be stored as NULL rather than as an
            // empty string.
            Assert.Equal(DBNull.Value, _Scalar("select Vendor from Test_Import where PartId = 8"));
        }

        [Fact]
        public void Insert_ReportsFalseForADocumentWithoutParts()
        {
            var document = new XmlDocument();
            document.LoadXml("<catalog/>");
            Assert.False(new PartsInserter().Insert(_ConnectionString, "Empty_Import", document));
        }

        [Fact]
        public void DownloadThenInsert_FillsTheTableWithEveryCatalogPart()
        {
            var settings = _Settings("111");
            var document = new PartsDownloader().GetResponse(settings);
            Assert.True(new PartsInserter().Insert(settings.ConnectionString, settings.TableName, document));
            // Ten parts, two of them discontinued, is what the catalog server on port 18080 holds
            // for number 111.
            Assert.Equal(10, Convert.ToInt32(_Scalar("select count(*) from PSA_Import")));
            Assert.Equal(2, Convert.ToInt32(_Scalar("select count(*) from PSA_Import where Discontinue = 1")));
        }

        [Fact]
        public void Download_FromAServerThatHonoursRangesGetsTheWholeDocument()
        {
            var catalog = Encoding.UTF8.GetBytes("<catalog>" + String.Concat(Enumerable.Range(1, 40).Select(i =>
                "<part id='" + i + "'><partNo>P" + i + "</partNo><desc>Part number " + i + "</desc></part>")) + "</catalog>");
            using (var listener = new HttpListener())
            {
                listener.Prefixes.Add("http://127.0.0.1:18081/");
                listener.Start();
                var serve = Task.Run(() =>
                {
                    // Only the first request is answered, so the whole document must arrive in one
                    // request; a request whose Range starts past 0 would lose the front of the
                    // document and fall short of 40 parts.
                    var context = listener.GetContext();
                    var range = context.Request.Headers["Range"];
                    // A header of bytes=100- gives from = 100, and the reply holds the bytes from
                    // offset 100 on with status 206; with no header it is the whole array with
                    // status 200.
                    var from = range == null ? 0 : Int32.Parse(range.Substring("bytes=".Length).TrimEnd('-'));
                    context.Response.StatusCode = range == null ? 200 : 206;
                    context.Response.OutputStream.Write(catalog, from, catalog.Length - from);
                    context.Response.Close();
                });
                var settings = _Settings("111");
                settings.UrlFormatString = "http://127.0.0.1:18081/catalog/{0}?access-key={1}";
                var document = new PartsDownloader().GetResponse(settings);
                serve.Wait();
                Assert.Equal(40, document.GetElementsByTagName("part").Count);
            }
        }

        [Fact]
        public void Download_FromAnUnknownCatalogNumberFails()
        {
            // Catalog 999 is unknown to the server, and GetResponse must let the WebException for
            // the 404 escape rather than return a document.
            var e = Assert.Throws<WebException>(() => new PartsDownloader().GetResponse(_Settings("999")));
            Assert.Equal(HttpStatusCode.NotFound, ((HttpWebResponse)e.Response).StatusCode);
        }
    }
}
