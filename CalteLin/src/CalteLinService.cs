/*
 * Shows a modal download dialog for a COM client and runs its work. ShowDialog loads the saved
 * settings, sets the caller's connection string and table name on them, and opens a DownloadForm.
 * The form's button starts a background download; only a completed download goes on to
 * PartsInserter, and each outcome is reported through ShowProgress. Closing the form raises
 * FinishedDownloading, saves the settings, detaches the handlers and disposes the form.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace CalteLin
{
    [ComVisible(false)]
    public delegate void VoidDelegate();
    
    /// <summary>
    /// CalteLinService names this dispatch interface as its COM event source, so
    /// FinishedDownloading reaches COM clients through it.
    /// </summary>
    [ComVisible(true)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("36BCEF3C-A3A8-4836-9A0F-7F5916C9DA4B")]
    public interface IDownloadEvents
    {
        void FinishedDownloading();
    }

    [Guid("E9064F9A-6003-43B5-8D4C-2F5660263D22")]
    public interface IDownloadService
    {
        void ShowDialog(String connectionString, String insertTableName);
    }

    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces(typeof(IDownloadEvents))]
    [Guid("C3698BE6-3387-449C-AB67-A5C6353CD054")]
    public class CalteLinService : IDownloadService
    {
        public void ShowDialog(String connectionString, String insertTableName)
        {
            // A failure to read the stored settings gives the example settings instead, so a bad
            // file never stops the dialog from opening.
            var settings = _TryReadSettings();
            // Both of these are XmlIgnore, so they come from each call and are never taken from
            // the saved file.
            settings.ConnectionString = connectionString;
            settings.TableName = insertTableName;

            var form = new DownloadForm {Settings = settings};
            form.DownloadClicked += _HandleDownloadClicked;
            form.FormClosed += _HandleFormClosed;
            form.ShowDialog();
        }

        private static DownloadSettings _TryReadSettings()
        {
            try
            {
                var serializer = new Serializer();
                var settings = serializer.ReadSettings();
                return settings;
            }
            catch (Exception)
            {
                return DownloadSettings.NewExampleSettings();
            }
        }

        private void _HandleFormClosed(Object sender, FormClosedEventArgs e)
        {
            // Raised on every close, whether or not a download ran, and before the settings are
            // saved.
            if (FinishedDownloading != null)
                FinishedDownloading();

            var form = sender as DownloadForm;
            if (form == null)
                return;

            // The form's text boxes are data-bound to this same object, so the values edited in
            // the dialog are the ones saved.
            _TrySaveSettings(form.Settings);
            form.DownloadClicked -= _HandleDownloadClicked;
            form.FormClosed -= _HandleFormClosed;
            form.Dispose();
        }

        private void _HandleDownloadClicked(Object sender, EventArgs e)
        {
            var form = sender as DownloadForm;
            if (form == null)
                return;

            _Go(form);
        }

        private void _Go(DownloadForm form)
        {
            form.ShowProgress("Downloading ...");

            var settings = form.Settings;

            var taskFactory = new TaskFactory();
            // The lambda captures the bound settings object; ShowProgress has just disabled the
            // text boxes, so it is not edited while the download runs.
            var downloadTask = taskFactory.StartNew(() => new PartsDownloader().GetResponse(settings));

            // Continue with insert iff the download was successful
            var insertTask = downloadTask
                .ContinueWith(t =>
                    {
                        form.ShowProgress("Finished downloading. Saving parts ...");
                        return new PartsInserter().Insert(settings.ConnectionString, settings.TableName, t.Result);
                    }, 
                    TaskContinuationOptions.OnlyOnRanToCompletion);

            // Update UI with progress
            downloadTask.ContinueWith(
                t => form.ShowProgress("An error occurred while downloading. Verify your settings and try again.", false), 
                TaskContinuationOptions.OnlyOnFaulted);
            // If the download faults, insertTask is cancelled instead of run, so this does not
            // fire and only the error message is shown; Insert returns false on failure instead of
            // throwing.
            insertTask.ContinueWith(t =>
                {
                    var msg = t.Result ? "Finished saving parts." : "An error occurred saving parts.";
                    form.ShowProgress(msg, false);
                }, TaskContinuationOptions.OnlyOnRanToCompletion);
        }

        /// <summary>
        /// Every exception is swallowed, so a failed write never keeps the form from closing.
        /// </summary>
        private void _TrySaveSettings(DownloadSettings settings)
        {
            try
            {
                var serializer = new Serializer();
                serializer.WriteSettings(settings);
            }
            catch (Exception)
            {
                // ignore
            }
        }

        public event VoidDelegate FinishedDownloading;
    }
}
