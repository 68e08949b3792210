/*
 * Fetches the URL built from the settings and parses the whole response body as XML. The finally
 * block closes the response whether or not parsing succeeds. Network errors and malformed XML
 * reach the caller as exceptions.
 */
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Xml;

namespace CalteLin
{
    [ComVisible(false)]
    public class PartsDownloader
    {
        public XmlDocument GetResponse(DownloadSettings settings)
        {
            var request = (HttpWebRequest)WebRequest.Create(settings.GetFormattedUrl());
            // Minutes to milliseconds: the default of 10 gives 600,000.
            request.Timeout = settings.TimeoutMinutes * 60 * 1000;
            // Requests the whole document from offset 0 via a Range header; the server decides
            // whether to honour it.
            request.AddRange(0);
            WebResponse response = null;

            try
            {
                response = request.GetResponse();
                using (Stream stream = response.GetResponseStream())
                {
                    var document = new XmlDocument();
                    // With no stream an empty document is returned, and PartsInserter rejects it
                    // because it has no children.
                    if (stream != null)
                    {
                        document.Load(stream);
                        stream.Flush();
                    }

                    return document;
                }
            }
            finally
            {
                if (response != null)
                    response.Close();
            }
        }
    }
}
