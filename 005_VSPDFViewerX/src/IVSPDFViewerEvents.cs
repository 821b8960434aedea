namespace VSPDFViewerX {
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// Source (event) interface of the viewer, as the type-library importer writes it: the viewer
	/// calls these methods on every connected sink.
	/// </summary>
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IVSPDFViewerEvents {
		void OnZoomChanged();
		void OnClick();
		void OnDblClick();
		void OnKeyPress(ref short a);
		void OnPageChange();
		void OnOpenPassword(ref string a, ref bool b);
		void OnPrintProgress(int a, int b);
		void OnHyperlink(string a, ref bool b);
		void OnContextPopup(int a, int b, ref bool c);
		void OnCustomPaint(int a);
		void OnLinkLoadFile(ref bool a, string b, ref string c, ref object d);
		void OnBeforeScroll();
		void OnAfterScroll();
	}
	
	public delegate void IVSPDFViewerEvents_OnZoomChangedEventHandler();
	public delegate void IVSPDFViewerEvents_OnClickEventHandler();
	public delegate void IVSPDFViewerEvents_OnDblClickEventHandler();
	public delegate void IVSPDFViewerEvents_OnKeyPressEventHandler(ref short a);
	public delegate void IVSPDFViewerEvents_OnPageChangeEventHandler();
	public delegate void IVSPDFViewerEvents_OnOpenPasswordEventHandler(ref string a, ref bool b);
	public delegate void IVSPDFViewerEvents_OnPrintProgressEventHandler(int a, int b);
	public delegate void IVSPDFViewerEvents_OnHyperlinkEventHandler(string a, ref bool b);
	public delegate void IVSPDFViewerEvents_OnContextPopupEventHandler(int a, int b, ref bool c);
	public delegate void IVSPDFViewerEvents_OnCustomPaintEventHandler(int a);
	public delegate void IVSPDFViewerEvents_OnLinkLoadFileEventHandler(ref bool a, string b, ref string c, ref object d);
	public delegate void IVSPDFViewerEvents_OnBeforeScrollEventHandler();
	public delegate void IVSPDFViewerEvents_OnAfterScrollEventHandler();
	
	/// <summary>
	/// Pixel layout of the buffer that paintPageToBitmapScan fills.
	/// </summary>
	public enum TxVSPDFPixelFormat {
		/// <summary>3 bytes a pixel, blue, green, red.</summary>
		pixelFormat24bppBGR = 0,
	}
}
