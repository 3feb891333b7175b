#pragma warning disable 1591

namespace BriteLix
{
    partial class frmSSRSViewer
    {
        /// <summary> Required designer variable. </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> Clean up any resources being used. </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary> Required method for Designer support - do not modify the contents of this method with the code editor. </summary>
        private void InitializeComponent()
        {
            this.ReportViewer2 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.SuspendLayout();
            this.ReportViewer2.Location = new System.Drawing.Point(12, 12);
            this.ReportViewer2.Name = "ReportViewer2";
            this.ReportViewer2.Size = new System.Drawing.Size(302, 284);
            this.ReportViewer2.TabIndex = 1;
            this.ReportViewer2.Visible = false;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(326, 308);
            this.Controls.Add(this.ReportViewer2);
            this.Name = "frmSSRSViewer";
            this.Text = "frmSSRSViewer";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmSSRSViewer_FormClosed);
            this.Load += new System.EventHandler(this.frmSSRSViewer_Load);
            this.ResumeLayout(false);

        }

        #endregion

        internal Microsoft.Reporting.WinForms.ReportViewer ReportViewer2;
    }
}
#pragma warning restore 1591
