/*
 * Bridges the twelve events of the __TDViewer interface to managed delegates. Each event method
 * looks up its own delegate field and, when one is assigned, invokes it with the same ref
 * arguments; otherwise it returns without doing anything. Subscribing and unsubscribing come down
 * to setting or clearing these public fields, and because the fields are read at call time, a
 * change takes effect on the next event. The mouse events carry two shorts and two floats, while
 * the other events carry shorts, bools or a string. Only this assembly can construct an instance,
 * and it starts with every delegate null and m_dwCookie at 0.
 */
#pragma warning disable CS0108
#pragma warning disable CS1591
#pragma warning disable CS1573
namespace GaldeZo
{
    #region __TDViewer Event Sink helper class
    /// <summary>
    /// Exposes the object to COM only through __TDViewer, with no generated class interface, and
    /// hides the type from type-library browsers.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
    System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __TDViewer_SinkHelper : __TDViewer
    {
        /// <summary>
        /// A null field means the event has no subscriber. In a multicast chain, an exception
        /// thrown by one handler stops the handlers after it and propagates to the event's caller.
        /// </summary>
        public __TDViewer_MouseMoveEventHandler m_MouseMoveDelegate;
        public __TDViewer_MouseDownEventHandler m_MouseDownDelegate;
        public __TDViewer_MouseUpEventHandler m_MouseUpDelegate;
        public __TDViewer_RigaColonnaEventHandler m_RigaColonnaDelegate;
        public __TDViewer_AnnotationMoveEventHandler m_AnnotationMoveDelegate;
        public __TDViewer_PostItModificatoEventHandler m_PostItModificatoDelegate;
        public __TDViewer_PDFPageChangeEventHandler m_PDFPageChangeDelegate;
        public __TDViewer_AfterPageRotateEventHandler m_AfterPageRotateDelegate;
        public __TDViewer_SelAreaStopEventHandler m_SelAreaStopDelegate;
        public __TDViewer_RefreshAnteprimaLenteEventHandler m_RefreshAnteprimaLenteDelegate;
        public __TDViewer_AfterLenteClosedEventHandler m_AfterLenteClosedDelegate;
        public __TDViewer_AfterProtocolloIvaIsMovedEventHandler m_AfterProtocolloIvaIsMovedDelegate;
        /// <summary>
        /// The constructor sets this to 0, and no member of this class reads it afterwards.
        /// </summary>
        public int m_dwCookie;

        #region Thunk functions for the events
        /// <summary>
        /// All four arguments are ref, so any value a handler writes into a, b, c or d is visible
        /// to the caller after the call. With no handler, they return exactly as passed in.
        /// </summary>
        public void MouseMove(ref short a, ref short b, ref float c, ref float d)
        {
            if (m_MouseMoveDelegate != null)
            {
                m_MouseMoveDelegate(ref a, ref b, ref c, ref d);
                return;
            }
        }

        public void MouseDown(ref short a, ref short b, ref float c, ref float d)
        {
            if (m_MouseDownDelegate != null)
            {
                m_MouseDownDelegate(ref a, ref b, ref c, ref d);
                return;
            }
        }

        public void MouseUp(ref short a, ref short b, ref float c, ref float d)
        {
            if (m_MouseUpDelegate != null)
            {
                m_MouseUpDelegate(ref a, ref b, ref c, ref d);
                return;
            }
        }

        public void RigaColonna(ref short a, ref short b)
        {
            if (m_RigaColonnaDelegate != null)
            {
                m_RigaColonnaDelegate(ref a, ref b);
                return;
            }
        }

        public void AnnotationMove(ref bool a)
        {
            if (m_AnnotationMoveDelegate != null)
            {
                m_AnnotationMoveDelegate(ref a);
                return;
            }
        }

        public void PostItModificato(ref short a)
        {
            if (m_PostItModificatoDelegate != null)
            {
                m_PostItModificatoDelegate(ref a);
                return;
            }
        }

        public void PDFPageChange(ref short a)
        {
            if (m_PDFPageChangeDelegate != null)
            {
                m_PDFPageChangeDelegate(ref a);
                return;
            }
        }

        public void AfterPageRotate(ref short a, ref short b)
        {
            if (m_AfterPageRotateDelegate != null)
            {
                m_AfterPageRotateDelegate(ref a, ref b);
                return;
            }
        }

        /// <summary>
        /// The flag and all four shorts are passed by ref, so a handler can write back to any of
        /// the five values.
        /// </summary>
        public void SelAreaStop(ref bool a, ref short b, ref short c, ref short d, ref short e)
        {
            if (m_SelAreaStopDelegate != null)
            {
                m_SelAreaStopDelegate(ref a, ref b, ref c, ref d, ref e);
                return;
            }
        }

        public void RefreshAnteprimaLente(ref short a, ref short b, ref short c, ref short d, ref short e)
        {
            if (m_RefreshAnteprimaLenteDelegate != null)
            {
                m_RefreshAnteprimaLenteDelegate(ref a, ref b, ref c, ref d, ref e);
                return;
            }
        }

        public void AfterLenteClosed(ref bool a)
        {
            if (m_AfterLenteClosedDelegate != null)
            {
                m_AfterLenteClosedDelegate(ref a);
                return;
            }
        }

        /// <summary>
        /// The string is passed by ref, so a handler may replace it with another string or with
        /// null, and the caller then sees that new reference.
        /// </summary>
        public void AfterProtocolloIvaIsMoved(ref string a, ref short b, ref short c)
        {
            if (m_AfterProtocolloIvaIsMovedDelegate != null)
            {
                m_AfterProtocolloIvaIsMovedDelegate(ref a, ref b, ref c);
                return;
            }
        }
        #endregion

        /// <summary>
        /// Fields already default to null and 0, so these assignments produce a sink that drops all
        /// twelve events until a delegate is assigned.
        /// </summary>
        internal __TDViewer_SinkHelper()
        {
            m_dwCookie = 0;
            m_MouseMoveDelegate = null;
            m_MouseDownDelegate = null;
            m_MouseUpDelegate = null;
            m_RigaColonnaDelegate = null;
            m_AnnotationMoveDelegate = null;
            m_PostItModificatoDelegate = null;
            m_PDFPageChangeDelegate = null;
            m_AfterPageRotateDelegate = null;
            m_SelAreaStopDelegate = null;
            m_RefreshAnteprimaLenteDelegate = null;
            m_AfterLenteClosedDelegate = null;
            m_AfterProtocolloIvaIsMovedDelegate = null;
        }
    }
    #endregion
}
