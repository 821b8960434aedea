// Stand-in for the VSPDFViewerX ActiveX PDF viewer in its AxHost wrapper (003's AxVSPDFViewer).
// There is no COM here and Mono's AxHost throws when a control is shown or hidden, so this plain
// WinForms control takes the wrapper's place. It holds the members 002 calls and the events of
// IVSPDFViewerEvents, which it raises through AxVSPDFViewerEventMulticaster as the wrapper's sink
// would. Pages are measured with poppler's pdfinfo and rendered with poppler's pdftoppm.
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace AxVSPDFViewerX
{
	public class AxVSPDFViewer : Control, System.ComponentModel.ISupportInitialize
	{
		private VSPDFViewerX.IVSPDFViewerEvents sink;
		private string fileName;
		private string password;
		private int currentPage;
		private string activationCode;
		private string activationName;

		public AxVSPDFViewer()
		{
			sink = new AxVSPDFViewerEventMulticaster(this);
		}

		/// <summary>Persisted state of the control, as the designer sets it; kept, not read.</summary>
		public AxHost.State OcxState { get; set; }

		public void BeginInit() { }
		public void EndInit() { }

		/// <summary>Keeps the code and licensee it is given.</summary>
		public void setActivationCode(string code, string licensee)
		{
			activationCode = code;
			activationName = licensee;
		}

		/// <summary>Opens a PDF; True when poppler can read it, and page 1 is then current.</summary>
		public bool Load(string pdfFileName, string pdfPassword)
		{
			fileName = null;
			if (!File.Exists(pdfFileName)) return false;
			string info;
			if (Poppler("pdfinfo", Args(pdfFileName, pdfPassword), out info) != 0) return false;
			fileName = pdfFileName;
			password = pdfPassword;
			CurrentPage = 1;
			return true;
		}

		public int CurrentPage
		{
			get { return currentPage; }
			set
			{
				if (value == currentPage) return;
				currentPage = value;
				sink.OnPageChange();
			}
		}

		/// <summary>Width of the current page, in points.</summary>
		public double pageWidth() { return PageSize(1); }

		/// <summary>Height of the current page, in points.</summary>
		public double pageHeight() { return PageSize(2); }

		/// <summary>
		/// Renders the current page into the caller's pixel buffer (width x height pixels, rows of
		/// stride bytes at scan0), scaled by m11 and m22 pixels a point and moved by dx, dy pixels.
		/// The skew terms m12 and m21 and the last argument are not used by the stand-in.
		/// </summary>
		public void paintPageToBitmapScan(int width, int height, int stride, VSPDFViewerX.TxVSPDFPixelFormat pixelFormat, IntPtr scan0,
			double m11, double m12, double m21, double m22, double dx, double dy, int flags)
		{
			string a = string.Format(CultureInfo.InvariantCulture, "-f {0} -l {0} -rx {1} -ry {2} -x {3} -y {4} -W {5} -H {6} ",
				currentPage, 72 * m11, 72 * m22, (int)-dx, (int)-dy, width, height);
			byte[] ppm = PopplerBytes("pdftoppm", a + Args(fileName, password));
			// Binary PPM: "P6 <w> <h> <max>" then rows of RGB bytes.
			int pos = 0;
			int[] head = new int[3];
			ReadToken(ppm, ref pos);
			for (int i = 0; i < 3; i++) head[i] = int.Parse(ReadToken(ppm, ref pos));
			pos++;
			int w = Math.Min(width, head[0]), h = Math.Min(height, head[1]);
			byte[] row = new byte[w * 3];
			for (int y = 0; y < h; y++)
			{
				int src = pos + y * head[0] * 3;
				for (int x = 0; x < w; x++)
				{
					row[x * 3] = ppm[src + x * 3 + 2];
					row[x * 3 + 1] = ppm[src + x * 3 + 1];
					row[x * 3 + 2] = ppm[src + x * 3];
				}
				Marshal.Copy(row, 0, new IntPtr(scan0.ToInt64() + (long)y * stride), row.Length);
			}
		}

		private double PageSize(int group)
		{
			string info;
			string a = string.Format("-f {0} -l {0} ", currentPage);
			if (Poppler("pdfinfo", a + Args(fileName, password), out info) != 0) throw new InvalidOperationException(info);
			Match m = Regex.Match(info, @"size:\s*([\d.]+) x ([\d.]+)");
			return double.Parse(m.Groups[group].Value, CultureInfo.InvariantCulture);
		}

		private static string ReadToken(byte[] b, ref int pos)
		{
			while (char.IsWhiteSpace((char)b[pos])) pos++;
			int start = pos;
			while (!char.IsWhiteSpace((char)b[pos])) pos++;
			return System.Text.Encoding.ASCII.GetString(b, start, pos - start);
		}

		private static string Args(string file, string pdfPassword)
		{
			string a = string.IsNullOrEmpty(pdfPassword) ? "" : "-upw \"" + pdfPassword + "\" ";
			return a + "\"" + file + "\"";
		}

		private static int Poppler(string tool, string args, out string output)
		{
			using (Process p = Start(tool, args))
			{
				output = p.StandardOutput.ReadToEnd() + p.StandardError.ReadToEnd();
				p.WaitForExit();
				return p.ExitCode;
			}
		}

		private static byte[] PopplerBytes(string tool, string args)
		{
			using (Process p = Start(tool, args))
			using (MemoryStream ms = new MemoryStream())
			{
				p.StandardOutput.BaseStream.CopyTo(ms);
				string err = p.StandardError.ReadToEnd();
				p.WaitForExit();
				if (p.ExitCode != 0) throw new InvalidOperationException(err);
				return ms.ToArray();
			}
		}

		private static Process Start(string tool, string args)
		{
			ProcessStartInfo si = new ProcessStartInfo(tool, args);
			si.UseShellExecute = false;
			si.RedirectStandardOutput = true;
			si.RedirectStandardError = true;
			return Process.Start(si);
		}

		public event EventHandler OnZoomChanged;
		public new event EventHandler OnClick;
		public event EventHandler OnDblClick;
		public new event IVSPDFViewerEvents_OnKeyPressEventHandler OnKeyPress;
		public event EventHandler OnPageChange;
		public event IVSPDFViewerEvents_OnOpenPasswordEventHandler OnOpenPassword;
		public event IVSPDFViewerEvents_OnPrintProgressEventHandler OnPrintProgress;
		public event IVSPDFViewerEvents_OnHyperlinkEventHandler OnHyperlink;
		public event IVSPDFViewerEvents_OnContextPopupEventHandler OnContextPopup;
		public event IVSPDFViewerEvents_OnCustomPaintEventHandler OnCustomPaint;
		public event IVSPDFViewerEvents_OnLinkLoadFileEventHandler OnLinkLoadFile;
		public event EventHandler OnBeforeScroll;
		public event EventHandler OnAfterScroll;

		internal void RaiseOnOnZoomChanged(object sender, EventArgs e) { if (OnZoomChanged != null) OnZoomChanged(sender, e); }
		internal void RaiseOnOnClick(object sender, EventArgs e) { if (OnClick != null) OnClick(sender, e); }
		internal void RaiseOnOnDblClick(object sender, EventArgs e) { if (OnDblClick != null) OnDblClick(sender, e); }
		internal void RaiseOnOnKeyPress(object sender, IVSPDFViewerEvents_OnKeyPressEvent e) { if (OnKeyPress != null) OnKeyPress(sender, e); }
		internal void RaiseOnOnPageChange(object sender, EventArgs e) { if (OnPageChange != null) OnPageChange(sender, e); }
		internal void RaiseOnOnOpenPassword(object sender, IVSPDFViewerEvents_OnOpenPasswordEvent e) { if (OnOpenPassword != null) OnOpenPassword(sender, e); }
		internal void RaiseOnOnPrintProgress(object sender, IVSPDFViewerEvents_OnPrintProgressEvent e) { if (OnPrintProgress != null) OnPrintProgress(sender, e); }
		internal void RaiseOnOnHyperlink(object sender, IVSPDFViewerEvents_OnHyperlinkEvent e) { if (OnHyperlink != null) OnHyperlink(sender, e); }
		internal void RaiseOnOnContextPopup(object sender, IVSPDFViewerEvents_OnContextPopupEvent e) { if (OnContextPopup != null) OnContextPopup(sender, e); }
		internal void RaiseOnOnCustomPaint(object sender, IVSPDFViewerEvents_OnCustomPaintEvent e) { if (OnCustomPaint != null) OnCustomPaint(sender, e); }
		internal void RaiseOnOnLinkLoadFile(object sender, IVSPDFViewerEvents_OnLinkLoadFileEvent e) { if (OnLinkLoadFile != null) OnLinkLoadFile(sender, e); }
		internal void RaiseOnOnBeforeScroll(object sender, EventArgs e) { if (OnBeforeScroll != null) OnBeforeScroll(sender, e); }
		internal void RaiseOnOnAfterScroll(object sender, EventArgs e) { if (OnAfterScroll != null) OnAfterScroll(sender, e); }
	}
}
