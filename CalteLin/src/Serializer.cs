/*
 * Stores DownloadSettings as XML in a file with a fixed name in the temp folder. When the file is
 * missing, reading writes the example settings there and returns them, so later runs find a file.
 * WriteSettings overwrites the file each time.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Xml.Serialization;

namespace CalteLin
{
    [ComVisible(false)]
    public class Serializer
    {
        private readonly String _Path;

        public Serializer()
        {
            _Path = Path.Combine(Path.GetTempPath(), "QualelixOffice.CalteLin.config");
        }

        public DownloadSettings ReadSettings()
        {
            if (!File.Exists(_Path))
            {
                var settings = DownloadSettings.NewExampleSettings();
                WriteSettings(settings);
                return settings;
            }

            var serializer = new XmlSerializer(typeof (DownloadSettings));
            // FileShare.ReadWrite allows the read while another handle has the file open for
            // writing.
            using (FileStream fs = new FileStream(_Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            {
                // Malformed XML throws here; CalteLinService catches it and uses the example
                // settings instead.
                return serializer.Deserialize(fs) as DownloadSettings;
            }
        }

        public void WriteSettings(DownloadSettings settings)
        {
            var serializer = new XmlSerializer(settings.GetType());
            using (var textWriter = new StreamWriter(_Path))
            {
                serializer.Serialize(textWriter, settings);
                textWriter.Close();
            }
        }
    }
}
