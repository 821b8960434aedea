namespace EvdeLor
{
    partial class FrmAnteprima
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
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

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmAnteprima));
            this.cmdEsci = new System.Windows.Forms.Button();
            this.rptViewer = new CrystalDecisions.Windows.Forms.CrystalReportViewer();
            this.CmdStampa = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // cmdEsci
            // 
            this.cmdEsci.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdEsci.Location = new System.Drawing.Point(449, 521);
            this.cmdEsci.Name = "cmdEsci";
            this.cmdEsci.Size = new System.Drawing.Size(137, 28);
            this.cmdEsci.TabIndex = 1;
            this.cmdEsci.Text = "Esci";
            this.cmdEsci.UseVisualStyleBackColor = true;
            this.cmdEsci.Click += new System.EventHandler(this.cmdEsci_Click);
            // 
            // rptViewer
            // 
            this.rptViewer.ActiveViewIndex = -1;
            this.rptViewer.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.rptViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.rptViewer.Cursor = System.Windows.Forms.Cursors.Default;
            this.rptViewer.Location = new System.Drawing.Point(12, 20);
            this.rptViewer.Name = "rptViewer";
            this.rptViewer.ShowCloseButton = false;
            this.rptViewer.ShowGotoPageButton = false;
            this.rptViewer.ShowGroupTreeButton = false;
            this.rptViewer.ShowParameterPanelButton = false;
            this.rptViewer.ShowRefreshButton = false;
            this.rptViewer.Size = new System.Drawing.Size(574, 495);
            this.rptViewer.TabIndex = 2;
            this.rptViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None;
            // 
            // CmdStampa
            // 
            this.CmdStampa.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.CmdStampa.Location = new System.Drawing.Point(12, 521);
            this.CmdStampa.Name = "CmdStampa";
            this.CmdStampa.Size = new System.Drawing.Size(137, 28);
            this.CmdStampa.TabIndex = 3;
            this.CmdStampa.Text = "S&tampa";
            this.CmdStampa.UseVisualStyleBackColor = true;
            this.CmdStampa.Click += new System.EventHandler(this.CmdStampa_Click);
            // 
            // FrmAnteprima
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(598, 559);
            this.Controls.Add(this.CmdStampa);
            this.Controls.Add(this.rptViewer);
            this.Controls.Add(this.cmdEsci);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FrmAnteprima";
            this.Text = "FrmAnteprima";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.Load += new System.EventHandler(this.FrmAnteprima_Load);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button cmdEsci;
        private CrystalDecisions.Windows.Forms.CrystalReportViewer rptViewer;
        internal System.Windows.Forms.Button CmdStampa;
    }
}
