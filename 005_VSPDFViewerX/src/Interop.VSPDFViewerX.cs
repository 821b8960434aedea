/*
 * Receives viewer event callbacks through the IVSPDFViewerEvents interface and forwards each one
 * to its matching public delegate field. Other code must assign those fields, and a callback whose
 * field is null does nothing.
 */
namespace VSPDFViewerX {
	using System.Runtime.InteropServices;
	
	
	/// <summary>
	/// With ClassInterfaceType.None, COM sees only the interfaces this class implements and no
	/// generated class interface; the type library attribute marks the type hidden.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	public sealed class IVSPDFViewerEvents_SinkHelper : IVSPDFViewerEvents {
		
		/// <summary>
		/// Each delegate field holds one slot, so assigning it replaces the previous handler unless
		/// the caller combines delegates itself.
		/// </summary>
		public IVSPDFViewerEvents_OnZoomChangedEventHandler m_OnZoomChangedDelegate;
		
		public IVSPDFViewerEvents_OnClickEventHandler m_OnClickDelegate;
		
		public IVSPDFViewerEvents_OnDblClickEventHandler m_OnDblClickDelegate;
		
		public IVSPDFViewerEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;
		
		public IVSPDFViewerEvents_OnPageChangeEventHandler m_OnPageChangeDelegate;
		
		public IVSPDFViewerEvents_OnOpenPasswordEventHandler m_OnOpenPasswordDelegate;
		
		public IVSPDFViewerEvents_OnPrintProgressEventHandler m_OnPrintProgressDelegate;
		
		public IVSPDFViewerEvents_OnHyperlinkEventHandler m_OnHyperlinkDelegate;
		
		public IVSPDFViewerEvents_OnContextPopupEventHandler m_OnContextPopupDelegate;
		
		public IVSPDFViewerEvents_OnCustomPaintEventHandler m_OnCustomPaintDelegate;
		
		public IVSPDFViewerEvents_OnLinkLoadFileEventHandler m_OnLinkLoadFileDelegate;
		
		public IVSPDFViewerEvents_OnBeforeScrollEventHandler m_OnBeforeScrollDelegate;
		
		public IVSPDFViewerEvents_OnAfterScrollEventHandler m_OnAfterScrollDelegate;
		
		/// <summary>
		/// Set to zero in the constructor and not read or written anywhere else in this class.
		/// </summary>
		public int m_dwCookie;
		
		/// <summary>
		/// Being internal, only code in the same assembly can create the helper; every event is
		/// ignored until its delegate is assigned.
		/// </summary>
		internal IVSPDFViewerEvents_SinkHelper() {
			m_dwCookie = 0;
			m_OnZoomChangedDelegate = null;
			m_OnClickDelegate = null;
			m_OnDblClickDelegate = null;
			m_OnKeyPressDelegate = null;
			m_OnPageChangeDelegate = null;
			m_OnOpenPasswordDelegate = null;
			m_OnPrintProgressDelegate = null;
			m_OnHyperlinkDelegate = null;
			m_OnContextPopupDelegate = null;
			m_OnCustomPaintDelegate = null;
			m_OnLinkLoadFileDelegate = null;
			m_OnBeforeScrollDelegate = null;
			m_OnAfterScrollDelegate = null;
		}
		
		public void OnZoomChanged() {
			if ((m_OnZoomChangedDelegate != null)) {
				m_OnZoomChangedDelegate();
			}
		}
		
		public void OnClick() {
			if ((m_OnClickDelegate != null)) {
				m_OnClickDelegate();
			}
		}
		
		public void OnDblClick() {
			if ((m_OnDblClickDelegate != null)) {
				m_OnDblClickDelegate();
			}
		}
		
		/// <summary>
		/// A handler's change to a reaches the caller through the ref parameter; with no handler, a
		/// keeps its incoming value.
		/// </summary>
		public void OnKeyPress(ref short a) {
			if ((m_OnKeyPressDelegate != null)) {
				m_OnKeyPressDelegate(ref a);
			}
		}
		
		public void OnPageChange() {
			if ((m_OnPageChangeDelegate != null)) {
				m_OnPageChangeDelegate();
			}
		}
		
		/// <summary>
		/// Both arguments return to the caller by reference, and neither changes when no handler is
		/// set.
		/// </summary>
		public void OnOpenPassword(ref string a, ref bool b) {
			if ((m_OnOpenPasswordDelegate != null)) {
				m_OnOpenPasswordDelegate(ref a, ref b);
			}
		}
		
		public void OnPrintProgress(int a, int b) {
			if ((m_OnPrintProgressDelegate != null)) {
				m_OnPrintProgressDelegate(a, b);
			}
		}
		
		public void OnHyperlink(string a, ref bool b) {
			if ((m_OnHyperlinkDelegate != null)) {
				m_OnHyperlinkDelegate(a, ref b);
			}
		}
		
		/// <summary>
		/// The two ints are inputs only; c is the one value a handler can pass back.
		/// </summary>
		public void OnContextPopup(int a, int b, ref bool c) {
			if ((m_OnContextPopupDelegate != null)) {
				m_OnContextPopupDelegate(a, b, ref c);
			}
		}
		
		public void OnCustomPaint(int a) {
			if ((m_OnCustomPaintDelegate != null)) {
				m_OnCustomPaintDelegate(a);
			}
		}
		
		/// <summary>
		/// A handler can rewrite a, c and d, while b is input only.
		/// </summary>
		public void OnLinkLoadFile(ref bool a, string b, ref string c, ref object d) {
			if ((m_OnLinkLoadFileDelegate != null)) {
				m_OnLinkLoadFileDelegate(ref a, b, ref c, ref d);
			}
		}
		
		public void OnBeforeScroll() {
			if ((m_OnBeforeScrollDelegate != null)) {
				m_OnBeforeScrollDelegate();
			}
		}
		
		public void OnAfterScroll() {
			if ((m_OnAfterScrollDelegate != null)) {
				m_OnAfterScrollDelegate();
			}
		}
	}
}
