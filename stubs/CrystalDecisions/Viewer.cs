// Stand-in for CrystalDecisions.Windows.Forms (Crystal Reports viewer), written for TurboDoc's 008_EvdeLor:
// the viewer shows each table of the report's bound DataSet in a read-only grid, one tab a table.
using System.Data;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public enum ToolPanelViewType { None = 0, GroupTree = 1, ParameterPanel = 2 }

    public class CrystalReportViewer : UserControl
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };

        public CrystalReportViewer()
        {
            Controls.Add(tabs);
        }

        public int ActiveViewIndex { get; set; }
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowGotoPageButton { get; set; } = true;
        public bool ShowGroupTreeButton { get; set; } = true;
        public bool ShowParameterPanelButton { get; set; } = true;
        public bool ShowRefreshButton { get; set; } = true;
        public ToolPanelViewType ToolPanelView { get; set; }
        public object ReportSource { get; set; }

        /// <summary>Shows the data now bound to ReportSource.</summary>
        public void RefreshReport()
        {
            tabs.TabPages.Clear();
            var doc = ReportSource as ReportDocument;
            if (doc == null || doc.DataSource == null) return;
            foreach (DataTable t in doc.DataSource.Tables)
            {
                var page = new TabPage(t.TableName);
                page.Controls.Add(new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, DataSource = t });
                tabs.TabPages.Add(page);
            }
        }
    }
}
