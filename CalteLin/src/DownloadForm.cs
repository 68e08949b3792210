/*
 * A WinForms dialog whose three text boxes are data-bound to a DownloadSettings object, so typing
 * edits that object directly. The button raises DownloadClicked for the owner to handle.
 * ShowProgress can be called from any thread and switches between a busy state (spinner shown,
 * inputs and button disabled) and an idle one. The button's Enabled state serves as the busy flag,
 * and closing while busy asks the user to confirm.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using CalteLin.Properties;

namespace CalteLin
{
    [ComVisible(false)]
    public class DownloadForm : Form
    {
        private DownloadSettings _Settings;
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox _CustomerCodeText;
        private System.Windows.Forms.TextBox _CustomerIdText;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox _UrlText;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button _Button;
        private System.Windows.Forms.PictureBox _Picture;
        private System.Windows.Forms.Label _StatusLabel;

        public DownloadForm()
        {
            InitializeComponent();
        }

        public DownloadSettings Settings
        {
            get { return _Settings; }
            set
            {
                _Settings = value;
                _BindSettings(value, _CustomerCodeText, "CustomerCode");
                _BindSettings(value, _CustomerIdText, "CustomerId");
                _BindSettings(value, _UrlText, "UrlFormatString");
            }
        }

        /// <summary>
        /// The binding is cleared first because the setter may run more than once, and adding a
        /// second Text binding to the same control throws.
        /// </summary>
        private void _BindSettings(DownloadSettings value, TextBox textBox, String settingsPropertyName)
        {
            textBox.DataBindings.Clear();
            textBox.DataBindings.Add("Text", value, settingsPropertyName);
        }

        public void ShowProgress(String statusMessage, Boolean showSpinner = true)
        {
            InvokeIfRequired(() =>
                {
                    _StatusLabel.Text = statusMessage;
                    _Picture.Visible = showSpinner;
                    // showSpinner true disables all four controls; false enables them again, which
                    // is how the busy state ends.
                    _UrlText.Enabled = _Button.Enabled = _CustomerIdText.Enabled = _CustomerCodeText.Enabled = !showSpinner;
                });
        }

        public event EventHandler DownloadClicked;

        /// <summary>
        /// Runs act synchronously on the UI thread, through Invoke when the caller is a worker
        /// thread such as a task continuation.
        /// </summary>
        public void InvokeIfRequired(Action act)
        {
            if (InvokeRequired)
                Invoke(act);
            else
                act();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _TestWhetherStillWorking(e);
            base.OnClosing(e);
        }

        private void _TestWhetherStillWorking(CancelEventArgs cancelEventArgs)
        {
            // A disabled button means the last ShowProgress call showed the spinner, so work is
            // still under way.
            if (_Button.Enabled)
                return;

            var result = MessageBox.Show(Resources.Still_Working_Dialog, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
            // Answering No cancels the close.
            cancelEventArgs.Cancel = result == DialogResult.No;
        }

        private void _HandleButtonClick(object sender, EventArgs e)
        {
            if (DownloadClicked == null)
                return;

            DownloadClicked(this, EventArgs.Empty);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DownloadForm));
            this.label1 = new System.Windows.Forms.Label();
            this._CustomerCodeText = new System.Windows.Forms.TextBox();
            this._CustomerIdText = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this._UrlText = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this._Button = new System.Windows.Forms.Button();
            this._Picture = new System.Windows.Forms.PictureBox();
            this._StatusLabel = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this._Picture)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(13, 13);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(82, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Customer Code:";
            // 
            // _CustomerCodeText
            // 
            this._CustomerCodeText.Location = new System.Drawing.Point(101, 10);
            this._CustomerCodeText.Name = "_CustomerCodeText";
            this._CustomerCodeText.Size = new System.Drawing.Size(531, 20);
            this._CustomerCodeText.TabIndex = 1;
            // 
            // _CustomerIdText
            // 
            this._CustomerIdText.Location = new System.Drawing.Point(101, 36);
            this._CustomerIdText.Name = "_CustomerIdText";
            this._CustomerIdText.Size = new System.Drawing.Size(531, 20);
            this._CustomerIdText.TabIndex = 3;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(13, 39);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(68, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Customer ID:";
            // 
            // _UrlText
            // 
            this._UrlText.Location = new System.Drawing.Point(101, 62);
            this._UrlText.Name = "_UrlText";
            this._UrlText.Size = new System.Drawing.Size(531, 20);
            this._UrlText.TabIndex = 5;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(12, 65);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(32, 13);
            this.label3.TabIndex = 4;
            this.label3.Text = "URL:";
            // 
            // _Button
            // 
            this._Button.Location = new System.Drawing.Point(101, 110);
            this._Button.Name = "_Button";
            this._Button.Size = new System.Drawing.Size(75, 23);
            this._Button.TabIndex = 7;
            this._Button.Text = "Download";
            this._Button.UseVisualStyleBackColor = true;
            this._Button.Click += new System.EventHandler(this._HandleButtonClick);
            // 
            // _Picture
            // 
            this._Picture.BackColor = System.Drawing.Color.Transparent;
            this._Picture.Image = global::CalteLin.Properties.Resources.progress_ring_smaller;
            this._Picture.Location = new System.Drawing.Point(182, 108);
            this._Picture.Name = "_Picture";
            this._Picture.Size = new System.Drawing.Size(37, 42);
            this._Picture.TabIndex = 8;
            this._Picture.TabStop = false;
            this._Picture.Visible = false;
            // 
            // _StatusLabel
            // 
            this._StatusLabel.AutoSize = true;
            this._StatusLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._StatusLabel.ForeColor = System.Drawing.SystemColors.HotTrack;
            this._StatusLabel.Location = new System.Drawing.Point(98, 88);
            this._StatusLabel.Name = "_StatusLabel";
            this._StatusLabel.Size = new System.Drawing.Size(59, 17);
            this._StatusLabel.TabIndex = 9;
            this._StatusLabel.Text = "Ready.";
            // 
            // DownloadForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(644, 150);
            this.Controls.Add(this._StatusLabel);
            this.Controls.Add(this._Button);
            this.Controls.Add(this._Picture);
            this.Controls.Add(this._UrlText);
            this.Controls.Add(this.label3);
            this.Controls.Add(this._CustomerIdText);
            this.Controls.Add(this.label2);
            this.Controls.Add(this._CustomerCodeText);
            this.Controls.Add(this.label1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "DownloadForm";
            this.Text = "WELRATIX Parts Downloader";
            ((System.ComponentModel.ISupportInitialize)(this._Picture)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
