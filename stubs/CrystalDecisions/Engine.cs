// Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports), written for TurboDoc's 008_EvdeLor: only the members it calls.
// A report template here is a plain XML file:
//   <Report Keywords="..."><Table Name="T" Location="T" Server="" Database="" User=""><Property Name="File Path" Value="..."/></Table>
//   <Subreport Name="S">(tables)</Subreport></Report>
// The report shows the tables of the bound DataSet: the viewer, Export and PrintToPrinter all render that data.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml.Linq;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class SummaryInfo
    {
        public string KeywordsInReport { get; set; }
    }

    public class PrintOptions
    {
        public PaperOrientation PaperOrientation { get; set; } = PaperOrientation.DefaultPaperOrientation;
        public string PrinterName { get; set; }
        public PageMargins PageMargins { get; private set; }
        public void ApplyPageMargins(PageMargins margins) { PageMargins = margins; }
    }

    public class Table
    {
        public string Name { get; set; }
        public string Location { get; set; }
        public TableLogOnInfo LogOnInfo { get; private set; } = new TableLogOnInfo();
        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo) { LogOnInfo = logOnInfo; }
    }

    public class Tables : List<Table> { }
    public class Subreports : List<ReportDocument> { }

    public class Database
    {
        public Tables Tables { get; } = new Tables();
    }

    public class ReportDocument : IDisposable
    {
        public string FileName { get; private set; }
        public string Name { get; private set; }
        public Database Database { get; private set; } = new Database();
        public Subreports Subreports { get; } = new Subreports();
        public SummaryInfo SummaryInfo { get; } = new SummaryInfo();
        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        /// <summary>The DataSet handed to SetDataSource: what the report shows.</summary>
        public DataSet DataSource { get; private set; }

        public IEnumerable<IConnectionInfo> DataSourceConnections
        {
            get { return Database.Tables.Select(t => t.LogOnInfo.ConnectionInfo).Distinct().Cast<IConnectionInfo>().ToList(); }
        }

        public void Load(string filename)
        {
            XElement root = XDocument.Load(filename).Root;
            if (root.Name != "Report") throw new FormatException("Not a report template: " + filename);
            Read(root);
            FileName = filename;
        }

        private void Read(XElement el)
        {
            Name = (string)el.Attribute("Name");
            SummaryInfo.KeywordsInReport = (string)el.Attribute("Keywords");
            Database = new Database();
            foreach (XElement t in el.Elements("Table"))
            {
                var table = new Table { Name = (string)t.Attribute("Name"), Location = (string)t.Attribute("Location") ?? (string)t.Attribute("Name") };
                ConnectionInfo ci = table.LogOnInfo.ConnectionInfo;
                ci.SetConnection((string)t.Attribute("Server"), (string)t.Attribute("Database"), false);
                ci.UserID = (string)t.Attribute("User");
                foreach (XElement p in t.Elements("Property"))
                    ci.LogonProperties.Add(new NameValuePair2((string)p.Attribute("Name"), (string)p.Attribute("Value")));
                table.LogOnInfo.TableName = table.Name;
                Database.Tables.Add(table);
            }
            Subreports.Clear();
            foreach (XElement s in el.Elements("Subreport"))
            {
                var sub = new ReportDocument();
                sub.Read(s);
                Subreports.Add(sub);
            }
        }

        private XElement Write(string element)
        {
            var el = new XElement(element, new XAttribute("Name", Name ?? ""));
            if (SummaryInfo.KeywordsInReport != null) el.Add(new XAttribute("Keywords", SummaryInfo.KeywordsInReport));
            foreach (Table t in Database.Tables)
            {
                ConnectionInfo ci = t.LogOnInfo.ConnectionInfo;
                el.Add(new XElement("Table", new XAttribute("Name", t.Name ?? ""), new XAttribute("Location", t.Location ?? ""),
                    new XAttribute("Server", ci.ServerName ?? ""), new XAttribute("Database", ci.DatabaseName ?? ""), new XAttribute("User", ci.UserID ?? ""),
                    ci.LogonProperties.Select(p => new XElement("Property", new XAttribute("Name", Convert.ToString(p.Name)), new XAttribute("Value", Convert.ToString(p.Value))))));
            }
            foreach (ReportDocument s in Subreports) el.Add(s.Write("Subreport"));
            return el;
        }

        /// <summary>Saves the template with its current connections (never the bound data).</summary>
        public void SaveAs(string filename)
        {
            new XDocument(Write("Report")).Save(filename);
        }

        public void SetDataSource(DataSet dataSet)
        {
            DataSource = dataSet;
        }

        /// <summary>Writes the bound data to ExportOptions' disk file in the format asked.</summary>
        public void Export()
        {
            var dest = ExportOptions.DestinationOptions as DiskFileDestinationOptions;
            if (ExportOptions.ExportDestinationType != ExportDestinationType.DiskFile || dest == null || string.IsNullOrEmpty(dest.DiskFileName))
                throw new InvalidOperationException("Export destination not set.");
            // Crystal renders the report's designed layout; this stub writes only the tables of
            // the bound DataSet, whatever the template holds.
            ReportRender.Export(this, ExportOptions.ExportFormatType, dest.DiskFileName);
        }

        /// <summary>Opens the printer dialog for the rendered pages; printing starts when the dialog is confirmed.</summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            // Crystal's PrintToPrinter prints straight to the printer in PrintOptions with no
            // dialog; this stub asks first and prints nothing when the dialog is cancelled.
            ReportRender.Print(this, nCopies, collated, startPageN, endPageN);
        }

        public void Close()
        {
            // Crystal's Close also unloads the report; this stub only drops the bound DataSet, so
            // FileName, tables and subreports stay.
            DataSource = null;
        }

        public void Dispose()
        {
            Close();
        }
    }
}
