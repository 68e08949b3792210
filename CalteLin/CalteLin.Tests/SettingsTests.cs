/*
 * Checks DownloadSettings.GetFormattedUrl and the Serializer's file round trip: {0} takes
 * CustomerCode and {1} takes CustomerId, and a null template throws ArgumentNullException. The
 * settings file in the temp folder is deleted first, so ReadSettings must write it and return the
 * example settings; a write then read keeps the code and the timeout but drops ConnectionString.
 */
using System;
using System.IO;
using Xunit;

namespace CalteLin.Tests
{
    public class SettingsTests
    {
        [Fact]
        public void GetFormattedUrl_PutsCodeAndIdIntoTheTemplate()
        {
            var settings = new DownloadSettings { UrlFormatString = "http://host/catalog/{0}?access-key={1}", CustomerCode = "111", CustomerId = "abc" };
            Assert.Equal("http://host/catalog/111?access-key=abc", settings.GetFormattedUrl());
            settings.UrlFormatString = null;
            Assert.Throws<ArgumentNullException>(() => settings.GetFormattedUrl());
        }

        [Fact]
        public void Serializer_WritesTheExamplesOnFirstRunAndRoundTripsEdits()
        {
            var path = Path.Combine(Path.GetTempPath(), "QualelixOffice.CalteLin.config");
            File.Delete(path);
            var serializer = new Serializer();

            var first = serializer.ReadSettings();
            Assert.Equal(DownloadSettings.NewExampleSettings().UrlFormatString, first.UrlFormatString);
            Assert.True(File.Exists(path));

            first.CustomerCode = "222";
            first.TimeoutMinutes = 3;
            first.ConnectionString = "Data Source=x";
            serializer.WriteSettings(first);
            var again = serializer.ReadSettings();
            Assert.Equal("222", again.CustomerCode);
            Assert.Equal(3, again.TimeoutMinutes);
            Assert.Null(again.ConnectionString);
        }
    }
}
