/*
 * Turns the viewer control's COM event callbacks into ordinary .NET events on the hosting control.
 * Each multicaster callback wraps its arguments in one of the argument classes, or in a plain
 * EventArgs when there are none, then calls the matching raise method on the parent. For callbacks
 * with ref parameters, the argument object is the only way back: handlers edit its public fields,
 * and the callback copies those fields into the ref parameters after the raise call returns.
 */
using System;
using System.Runtime.InteropServices;

using AxHost = System.Windows.Forms.AxHost;
using System.Windows.Forms;

namespace AxVSPDFViewerX
{
	#region IVSPDFViewerEvents Impl. Helper classes
	public class IVSPDFViewerEvents_OnKeyPressEvent 
	{
		/// <summary>
		/// Handlers may replace this value; OnKeyPress writes it back to the control's ref key
		/// parameter.
		/// </summary>
		public short key;

		public IVSPDFViewerEvents_OnKeyPressEvent(short key)
		{
			this.key = key;
		}
	}

	public class IVSPDFViewerEvents_OnOpenPasswordEvent 
	{
		/// <summary>
		/// Both fields are copied back after handlers run, so a handler can supply the password or
		/// set cancel to stop the open.
		/// </summary>
		public string password;
		public bool cancel;

		public IVSPDFViewerEvents_OnOpenPasswordEvent(string password, bool cancel)
		{
			this.password = password;
			this.cancel = cancel;
		}
	}

	public class IVSPDFViewerEvents_OnPrintProgressEvent 
	{
		/// <summary>
		/// OnPrintProgress passes these by value and reads nothing back, so changing them in a
		/// handler has no effect on the control.
		/// </summary>
		public int pageNumber;
		public int totalPages;

		public IVSPDFViewerEvents_OnPrintProgressEvent(int pageNumber, int totalPages)
		{
			this.pageNumber = pageNumber;
			this.totalPages = totalPages;
		}
	}

	public class IVSPDFViewerEvents_OnHyperlinkEvent 
	{
		/// <summary>
		/// Only cancel is returned to the control; edits to linkData are discarded.
		/// </summary>
		public string linkData;
		public bool cancel;

		public IVSPDFViewerEvents_OnHyperlinkEvent(string linkData, bool cancel)
		{
			this.linkData = linkData;
			this.cancel = cancel;
		}
	}

	public class IVSPDFViewerEvents_OnContextPopupEvent 
	{
		public int x;
		public int y;
		/// <summary>
		/// Only this field is copied back; x and y are inputs.
		/// </summary>
		public bool handled;

		public IVSPDFViewerEvents_OnContextPopupEvent(int x, int y, bool handled)
		{
			this.x = x;
			this.y = y;
			this.handled = handled;
		}
	}

	public class IVSPDFViewerEvents_OnCustomPaintEvent 
	{
		/// <summary>
		/// Passed by value and not read back after handlers run.
		/// </summary>
		public int paintDC;

		public IVSPDFViewerEvents_OnCustomPaintEvent(int paintDC)
		{
			this.paintDC = paintDC;
		}
	}

	public class IVSPDFViewerEvents_OnLinkLoadFileEvent 
	{
		public bool handled;
		/// <summary>
		/// The one field that OnLinkLoadFile does not copy back; handled, resultFileName and
		/// resultStream all return to the control.
		/// </summary>
		public string pdfFileName;
		public string resultFileName;
		public object resultStream;

		public IVSPDFViewerEvents_OnLinkLoadFileEvent(bool handled, string pdfFileName, string resultFileName, object resultStream)
		{
			this.handled = handled;
			this.pdfFileName = pdfFileName;
			this.resultFileName = resultFileName;
			this.resultStream = resultStream;
		}
	}

	#endregion
	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated, so COM reaches this sink only
	/// through the event interface it implements.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxVSPDFViewerEventMulticaster : VSPDFViewerX.IVSPDFViewerEvents
	{
		
		/// <summary>
		/// Set once by the constructor; every callback raises on it and passes it as the sender.
		/// </summary>
		AxVSPDFViewer parent;

		public AxVSPDFViewerEventMulticaster(AxVSPDFViewer parent)
		{
			this.parent = parent;
		}
	
		public virtual void OnZoomChanged()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnZoomChanged(parent, e);
		}
	
		public virtual void OnClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnClick(parent, e);
		}
	
		public virtual void OnDblClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnDblClick(parent, e);
		}
	
		/// <summary>
		/// Example: the control reports key 13, a handler sets e.key to 0, and the control receives
		/// 0 through the ref parameter.
		/// </summary>
		public virtual void OnKeyPress(ref short key)
		{
			IVSPDFViewerEvents_OnKeyPressEvent e = new IVSPDFViewerEvents_OnKeyPressEvent(key);
			parent.RaiseOnOnKeyPress(parent, e);
			key = e.key;
		}
	
		public virtual void OnPageChange()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnPageChange(parent, e);
		}
	
		public virtual void OnOpenPassword(ref string password, ref bool cancel)
		{
			// The copy-back must follow the raise call, because handlers only change the argument
			// object, never the ref parameters directly.
			IVSPDFViewerEvents_OnOpenPasswordEvent e = new IVSPDFViewerEvents_OnOpenPasswordEvent(password, cancel);
			parent.RaiseOnOnOpenPassword(parent, e);
			password = e.password;
			cancel = e.cancel;
		}
	
		public virtual void OnPrintProgress(int pageNumber, int totalPages)
		{
			IVSPDFViewerEvents_OnPrintProgressEvent e = new IVSPDFViewerEvents_OnPrintProgressEvent(pageNumber, totalPages);
			parent.RaiseOnOnPrintProgress(parent, e);
		}
	
		public virtual void OnHyperlink(string linkData, ref bool cancel)
		{
			IVSPDFViewerEvents_OnHyperlinkEvent e = new IVSPDFViewerEvents_OnHyperlinkEvent(linkData, cancel);
			parent.RaiseOnOnHyperlink(parent, e);
			cancel = e.cancel;
		}
	
		public virtual void OnContextPopup(int x, int y, ref bool handled)
		{
			IVSPDFViewerEvents_OnContextPopupEvent e = new IVSPDFViewerEvents_OnContextPopupEvent(x, y, handled);
			parent.RaiseOnOnContextPopup(parent, e);
			handled = e.handled;
		}
	
		public virtual void OnCustomPaint(int paintDC)
		{
			IVSPDFViewerEvents_OnCustomPaintEvent e = new IVSPDFViewerEvents_OnCustomPaintEvent(paintDC);
			parent.RaiseOnOnCustomPaint(parent, e);
		}
	
		/// <summary>
		/// All three ref values are copied back even if no handler changed them, so the control
		/// gets back what it passed in.
		/// </summary>
		public virtual void OnLinkLoadFile(ref bool handled, string pdfFileName, ref string resultFileName, ref object resultStream)
		{
			IVSPDFViewerEvents_OnLinkLoadFileEvent e = new IVSPDFViewerEvents_OnLinkLoadFileEvent(handled, pdfFileName, resultFileName, resultStream);
			parent.RaiseOnOnLinkLoadFile(parent, e);
			handled = e.handled;
			resultFileName = e.resultFileName;
			resultStream = e.resultStream;
		}
	
		public virtual void OnBeforeScroll()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnBeforeScroll(parent, e);
		}
	
		public virtual void OnAfterScroll()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnAfterScroll(parent, e);
		}
	}

	#region IVSPDFViewerEvents delegates
	/// <summary>
	/// Delegate types for the events that carry an argument class; events without arguments use
	/// EventArgs.
	/// </summary>
	public delegate void IVSPDFViewerEvents_OnContextPopupEventHandler(object sender, IVSPDFViewerEvents_OnContextPopupEvent e);
	public delegate void IVSPDFViewerEvents_OnCustomPaintEventHandler(object sender, IVSPDFViewerEvents_OnCustomPaintEvent e);
	public delegate void IVSPDFViewerEvents_OnHyperlinkEventHandler(object sender, IVSPDFViewerEvents_OnHyperlinkEvent e);
	public delegate void IVSPDFViewerEvents_OnKeyPressEventHandler(object sender, IVSPDFViewerEvents_OnKeyPressEvent e);
	public delegate void IVSPDFViewerEvents_OnLinkLoadFileEventHandler(object sender, IVSPDFViewerEvents_OnLinkLoadFileEvent e);
	public delegate void IVSPDFViewerEvents_OnOpenPasswordEventHandler(object sender, IVSPDFViewerEvents_OnOpenPasswordEvent e);
	public delegate void IVSPDFViewerEvents_OnPrintProgressEventHandler(object sender, IVSPDFViewerEvents_OnPrintProgressEvent e);
	#endregion
}
