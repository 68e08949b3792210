// PartUpdaterBarcode stand-in (another product, not rebuilt here): records the arguments it was
// started with, on its standard output and in PartUpdaterBarcode.log beside it, and exits.
using System;
using System.IO;

namespace PartUpdaterBarcode
{
    public static class Program
    {
        public static void Main(String[] args)
        {
            var line = DateTime.Now.ToString("s") + " PartUpdaterBarcode started with: " + String.Join(" ", args);
            Console.WriteLine(line);
            var log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PartUpdaterBarcode.log");
            File.AppendAllText(log, line + Environment.NewLine);
        }
    }
}
