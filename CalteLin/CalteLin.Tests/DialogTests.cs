/*
 * Drives the WinForms download dialog with no one at the keyboard. _WhileModal starts a 300 ms
 * timer and then runs the action, which blocks in a modal loop; on each tick the newest open modal
 * form goes to the step, and the timer stops once the step returns true. One test edits the
 * customer code through CalteLinService.ShowDialog and checks what is saved; the other closes a
 * busy DownloadForm and answers No to its question.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace CalteLin.Tests
{
    /// <summary>
    /// The download dialog as CalteLinService opens it, under Xvfb; a timer plays the user.
    /// </summary>
    public class DialogTests
    {
        private static void _WhileModal(Func<Form, Boolean> step, Action action)
        {
            // A WinForms Timer ticks on the UI thread through the message loop that the modal
            // dialog keeps pumping, which is why the step can act while action() has not yet
            // returned.
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal);
                if (form != null && step(form))
                    timer.Stop();
            };
            timer.Start();
            action();
            timer.Dispose();
        }

        [Fact]
        public void ShowDialog_ShowsTheSavedSettingsAndSavesEditsOnClose()
        {
            new Serializer().WriteSettings(new DownloadSettings { UrlFormatString = "http://127.0.0.1:18080/catalog/{0}?access-key={1}", CustomerCode = "111", CustomerId = "k" });
            var service = new CalteLinService();
            var finished = false;
            service.FinishedDownloading += () => finished = true;
            String shown = null;

            _WhileModal(form =>
            {
                var code = form.Controls.OfType<TextBox>().Single(t => t.Name == "_CustomerCodeText");
                shown = code.Text;
                code.Text = "222";
                form.ValidateChildren();
                form.Close();
                return true;
            }, () => service.ShowDialog("Data Source=127.0.0.1,14330;Initial Catalog=Sandbox", "PSA_Import"));

            Assert.Equal("111", shown);
            Assert.True(finished);
            var saved = new Serializer().ReadSettings();
            Assert.Equal("222", saved.CustomerCode);
            Assert.Null(saved.ConnectionString);
        }

        [Fact]
        public void Closing_WhileWorkRuns_AsksAndStaysOnNo()
        {
            using (var form = new DownloadForm { Settings = DownloadSettings.NewExampleSettings() })
            {
                form.Show();
                form.ShowProgress("Downloading ...");
                _WhileModal(box =>
                {
                    // The & is stripped because the button text may carry a mnemonic marker.
                    box.Controls.OfType<Button>().Single(b => b.Text.Replace("&", "") == "No").PerformClick();
                    return true;
                }, form.Close);
                Assert.True(form.Visible);

                form.ShowProgress("Finished saving parts.", false);
                form.Close();
                Assert.True(form.IsDisposed);
            }
        }
    }
}
