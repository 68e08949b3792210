// Excel stand-in (not Microsoft Excel): the members that PartsUpdate's wizard calls late-bound on
// CreateObject("Excel.Application"). Workbooks are read with ExcelDataReader (.xls and .xlsx); a
// sheet is saved as CSV (format 6): one line per row, CRLF line ends, and a field holding a comma,
// a quote or a line break quoted with its inner quotes doubled.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using ExcelDataReader;

namespace ExcelStandIn
{
    [ProgId("Excel.Application")]
    public class Application
    {
        private readonly Workbooks _Workbooks = new Workbooks();

        public Workbooks Workbooks { get { return _Workbooks; } }
        /// <summary>
        /// Version is fixed at "16.0" here, whereas Excel reports the version that is installed.
        /// </summary>
        public String Version { get { return "16.0"; } }
        /// <summary>
        /// DisplayAlerts is only stored here and changes nothing; in Excel, false suppresses its
        /// prompts.
        /// </summary>
        public Boolean DisplayAlerts { get; set; }

        public void Quit()
        {
            _Workbooks.Close();
        }
    }

    public class Workbooks
    {
        private readonly List<Workbook> _Open = new List<Workbook>();

        public Workbook Open(String path)
        {
            var workbook = new Workbook(path);
            _Open.Add(workbook);
            return workbook;
        }

        public void Close()
        {
            _Open.Clear();
        }
    }

    public class Workbook
    {
        private readonly List<Worksheet> _Worksheets = new List<Worksheet>();

        public Workbook(String path)
        {
            using (var stream = File.Open(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = ExcelReaderFactory.CreateReader(stream))
            {
                do
                {
                    var rows = new List<Object[]>();
                    while (reader.Read())
                    {
                        var row = new Object[reader.FieldCount];
                        reader.GetValues(row);
                        rows.Add(row);
                    }
                    _Worksheets.Add(new Worksheet(reader.Name, rows));
                } while (reader.NextResult());
            }
        }

        public IEnumerable Worksheets { get { return _Worksheets; } }
    }

    public class Worksheet
    {
        private const Int32 _XlCsv = 6;
        private readonly List<Object[]> _Rows;

        public Worksheet(String name, List<Object[]> rows)
        {
            Name = name;
            _Rows = rows;
        }

        public String Name { get; private set; }

        public void SaveAs(String path, Int32 format)
        {
            // Any format other than 6 throws here, while Excel's SaveAs writes many file formats.
            if (format != _XlCsv)
                throw new NotSupportedException("Only the CSV format (6) is written.");
            var text = new StringBuilder();
            foreach (var row in _Rows)
                text.Append(String.Join(",", row.Select(_Field))).Append("\r\n");
            File.WriteAllText(path, text.ToString());
        }

        private static String _Field(Object value)
        {
            var s = value is DateTime date
                ? date.ToString(date.TimeOfDay == TimeSpan.Zero ? "M/d/yyyy" : "M/d/yyyy H:mm", CultureInfo.InvariantCulture)
                : Convert.ToString(value, CultureInfo.InvariantCulture) ?? "";
            return s.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0 ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
        }
    }
}
