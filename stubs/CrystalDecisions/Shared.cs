// Stand-in for CrystalDecisions.Shared (Crystal Reports), written for TurboDoc's 008_EvdeLor: only the members it calls.
using System.Collections.Generic;

namespace CrystalDecisions.Shared
{
    public enum PaperOrientation { DefaultPaperOrientation = 0, Portrait = 1, Landscape = 2 }
    public enum ExportDestinationType { NoDestination = 0, DiskFile = 1 }
    /// <summary>
    /// Only these formats are declared, numbered 1 to 6 here, whereas the library's enum has
    /// further members such as CrystalReport and HTML40 and numbers these differently.
    /// </summary>
    public enum ExportFormatType { NoFormat = 0, RichText, WordForWindows, Excel, PortableDocFormat, ExcelRecord, Xml }

    /// <summary>Page margins in twips (1/1440 inch).</summary>
    public struct PageMargins
    {
        public int leftMargin;
        public int topMargin;
        public int rightMargin;
        public int bottomMargin;
    }

    public class DiskFileDestinationOptions
    {
        public string DiskFileName { get; set; }
    }

    public class ExportOptions
    {
        public object DestinationOptions { get; set; }
        public ExportDestinationType ExportDestinationType { get; set; }
        public ExportFormatType ExportFormatType { get; set; }
    }

    public class NameValuePair2
    {
        public NameValuePair2(object name, object value) { Name = name; Value = value; }
        public object Name { get; set; }
        public object Value { get; set; }
    }

    public interface IConnectionInfo
    {
        void SetConnection(string server, string database, bool integratedSecurity);
        void SetLogon(string user, string password);
    }

    public class ConnectionInfo : IConnectionInfo
    {
        public string ServerName { get; set; }
        public string DatabaseName { get; set; }
        public string UserID { get; set; }
        public string Password { get; set; }
        public bool IntegratedSecurity { get; set; }
        public List<NameValuePair2> LogonProperties { get; } = new List<NameValuePair2>();

        public void SetConnection(string server, string database, bool integratedSecurity)
        {
            ServerName = server;
            DatabaseName = database;
            IntegratedSecurity = integratedSecurity;
        }

        public void SetLogon(string user, string password)
        {
            UserID = user;
            Password = password;
        }
    }

    public class TableLogOnInfo
    {
        public ConnectionInfo ConnectionInfo { get; set; } = new ConnectionInfo();
        public string TableName { get; set; }
    }
}
