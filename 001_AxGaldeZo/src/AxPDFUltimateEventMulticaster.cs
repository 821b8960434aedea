/*
 * Receives callbacks through the GaldeZo.__PDFUltimate interface and forwards each one to the
 * owning AxPDFUltimate, which raises the matching .NET event with the parent as sender. Callbacks
 * with ref parameters wrap the values in an event-args object, raise the event, then copy the
 * fields back so handlers can change them for the caller.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Drawing.Design;
using System.ComponentModel.Design;
namespace AxGaldeZo
{    
	/// <summary>
	/// Summary description for AxPDFUltimateEventMulticaster.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxPDFUltimateEventMulticaster : GaldeZo.__PDFUltimate
	{
		/// <summary>
		/// The wrapper control whose Raise methods every callback calls; it is set only in the
		/// constructor.
		/// </summary>
		private AxPDFUltimate parent;
		public AxPDFUltimateEventMulticaster(AxPDFUltimate parent)
		{
			this.parent = parent;
		}

		public virtual void SetFirstLastPageDoc()
		{
			EventArgs setfirstlastpagedocEvent = new EventArgs();

			parent.RaiseOnSetFirstLastPageDoc(parent, setfirstlastpagedocEvent);
		}

		/// <summary>
		/// A handler may change e.iNumPaginaLoad, and that value is returned to the caller through
		/// ref.
		/// </summary>
		public virtual void AfterLoadPage(ref short iNumPaginaLoad)
		{
			__PDFUltimate_AfterLoadPageEvent e = new __PDFUltimate_AfterLoadPageEvent(iNumPaginaLoad);

			parent.RaiseOnAfterLoadPage(parent, e);

			iNumPaginaLoad = e.iNumPaginaLoad;
		}

		public virtual void StartLoadThums()
		{
			EventArgs startloadthumsEvent = new EventArgs();

			parent.RaiseOnStartLoadThums(parent, startloadthumsEvent);
		}

		public virtual void StopLoadThums()
		{
			EventArgs stoploadthumsEvent = new EventArgs();

			parent.RaiseOnStopLoadThums(parent, stoploadthumsEvent);
		}

		public virtual void AfterUpdateStuttDoc()
		{
			EventArgs afterupdatestuttdocEvent = new EventArgs();

			parent.RaiseOnAfterUpdateStuttDoc(parent, afterupdatestuttdocEvent);
		}

		/// <summary>
		/// Both widths are copied back after raising, so a handler can adjust either one.
		/// </summary>
		public virtual void ResizeThumbs(ref short thumbsWidth, ref short viewerWidth)
		{
			__PDFUltimate_ResizeThumbsEvent e = new __PDFUltimate_ResizeThumbsEvent(thumbsWidth, viewerWidth);

			parent.RaiseOnResizeThumbs(parent, e);

			thumbsWidth = e.thumbsWidth;
			viewerWidth = e.viewerWidth;
		}

		/// <summary>
		/// The selected-page count flows back to the caller the same way.
		/// </summary>
		public virtual void AfterPageThumbsSelected(ref short iTotPagSel)
		{
			__PDFUltimate_AfterPageThumbsSelectedEvent e = new __PDFUltimate_AfterPageThumbsSelectedEvent(iTotPagSel);

			parent.RaiseOnAfterPageThumbsSelected(parent, e);

			iTotPagSel = e.iTotPagSel;
		}
	}
}
