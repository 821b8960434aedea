/*
 * Receives the seven events of the __PDFUltimate interface and forwards each one to its own
 * delegate field, so code can subscribe managed handlers by assigning those public fields. Each
 * event method reads its field at call time and invokes it only when it is set. With no handler
 * the event is dropped and any ref arguments come back unchanged. The internal constructor starts
 * every delegate at null and m_dwCookie at 0, and only code in this assembly can create an
 * instance.
 */
#pragma warning disable CS0108
#pragma warning disable CS1591
#pragma warning disable CS1573
namespace GaldeZo
{
    #region __PDFUltimate Event Sink helper class
    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface, so COM callers
    /// reach the object only through __PDFUltimate, while FHidden keeps the type out of
    /// type-library browsers.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
    System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __PDFUltimate_SinkHelper : __PDFUltimate
    {
        /// <summary>
        /// Each field is read by exactly one thunk below. A field may hold a multicast delegate, in
        /// which case every subscriber runs in order.
        /// </summary>
        public __PDFUltimate_SetFirstLastPageDocEventHandler m_SetFirstLastPageDocDelegate;
        public __PDFUltimate_AfterLoadPageEventHandler m_AfterLoadPageDelegate;
        public __PDFUltimate_StartLoadThumsEventHandler m_StartLoadThumsDelegate;
        public __PDFUltimate_StopLoadThumsEventHandler m_StopLoadThumsDelegate;
        public __PDFUltimate_AfterUpdateStuttDocEventHandler m_AfterUpdateStuttDocDelegate;
        public __PDFUltimate_ResizeThumbsEventHandler m_ResizeThumbsDelegate;
        public __PDFUltimate_AfterPageThumbsSelectedEventHandler m_AfterPageThumbsSelectedDelegate;
        /// <summary>
        /// The constructor sets this int to 0, and no member of this class reads or changes it
        /// afterwards.
        /// </summary>
        public int m_dwCookie;

        #region Thunk functions for the events
        public void SetFirstLastPageDoc()
        {
            if (m_SetFirstLastPageDocDelegate != null)
            {
                m_SetFirstLastPageDocDelegate();
                return;
            }
        }

        /// <summary>
        /// Because a is passed by ref, a handler that assigns to it changes the value seen by
        /// whoever raised the event.
        /// </summary>
        public void AfterLoadPage(ref short a)
        {
            if (m_AfterLoadPageDelegate != null)
            {
                m_AfterLoadPageDelegate(ref a);
                return;
            }
        }

        public void StartLoadThums()
        {
            if (m_StartLoadThumsDelegate != null)
            {
                m_StartLoadThumsDelegate();
                return;
            }
        }

        public void StopLoadThums()
        {
            if (m_StopLoadThumsDelegate != null)
            {
                m_StopLoadThumsDelegate();
                return;
            }
        }

        public void AfterUpdateStuttDoc()
        {
            if (m_AfterUpdateStuttDocDelegate != null)
            {
                m_AfterUpdateStuttDocDelegate();
                return;
            }
        }

        public void ResizeThumbs(ref short a, ref short b)
        {
            if (m_ResizeThumbsDelegate != null)
            {
                m_ResizeThumbsDelegate(ref a, ref b);
                return;
            }
        }

        public void AfterPageThumbsSelected(ref short a)
        {
            if (m_AfterPageThumbsSelectedDelegate != null)
            {
                m_AfterPageThumbsSelectedDelegate(ref a);
                return;
            }
        }
        #endregion

        internal __PDFUltimate_SinkHelper()
        {
            m_dwCookie = 0;
            m_SetFirstLastPageDocDelegate = null;
            m_AfterLoadPageDelegate = null;
            m_StartLoadThumsDelegate = null;
            m_StopLoadThumsDelegate = null;
            m_AfterUpdateStuttDocDelegate = null;
            m_ResizeThumbsDelegate = null;
            m_AfterPageThumbsSelectedDelegate = null;
        }
    }
    #endregion
}
