/*
 * Exposes the events of a COM viewer object as .NET add/remove methods by holding that object's
 * connection-point container and, on first subscription, looking up one connection point for a
 * single source interface. Each add call creates a fresh sink helper, advises it on that
 * connection point, and keeps it in a shared list with its cookie and exactly one event delegate.
 * Each remove call finds the first helper holding an equal delegate for that event, unadvises it,
 * and tears down the connection point once the last helper of any event is gone. A later add
 * rebuilds it through Init. All access to the shared fields is serialized by locking on the
 * provider instance, and Dispose unadvises whatever is still registered.
 */
namespace GaldeZo
{
    using System.Runtime.InteropServices;

internal sealed partial class __TDViewer_EventProvider : __TDViewer_Event, System.IDisposable
{
    /// <summary>
    /// Set once in the constructor from the wrapped object and never cleared; Init asks it for the
    /// connection point each time the connection has to be rebuilt.
    /// </summary>
    private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

    /// <summary>
    /// One sink helper per successful add call across all eleven events, each carrying its own
    /// cookie and a single delegate. It is null before the first add and again after the last
    /// helper is removed or Dispose runs, so every reader checks for null first.
    /// </summary>
    private System.Collections.ArrayList m_aEventSinkHelpers;

    /// <summary>
    /// Doubles as the "connected" flag: add methods call Init only while this is null, and the
    /// remove methods and Dispose null it after releasing the COM reference.
    /// </summary>
    private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

    /// <summary>
    /// Looks up the connection point for the event interface identified by the GUID below and
    /// starts an empty helper list. Callers hold the lock and call it only while m_ConnectionPoint
    /// is null, so a rebuilt connection always starts with a new, empty list.
    /// </summary>
    private void Init()
    {
        System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = default(System.Runtime.InteropServices.ComTypes.IConnectionPoint);
        // The sixteen bytes are the interface identifier handed to FindConnectionPoint; they must
        // match the event interface the sink helper implements, or the lookup fails.
        System.Guid eventsGUID = new System.Guid(new byte[] {
                    0xa1,
                    0xe0,
                    0x78,
                    0xe1,
                    0x9b,
                    0xd5,
                    0xb4,
                    0x42,
                    0x95,
                    0x65,
                    7,
                    0xe3,
                    9,
                    0xb6,
                    0x8f,
                    0xcc});
        // The ComTypes signature returns no HRESULT, so if the container does not offer this
        // interface the call throws; m_ConnectionPoint then stays null and the list is not
        // created, so the next add simply retries Init.
        this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsGUID, out pCP);
        this.m_ConnectionPoint = ((System.Runtime.InteropServices.ComTypes.IConnectionPoint)(pCP));
        // Created only after the lookup succeeds, keeping the list and the connection point either
        // both set or both null.
        this.m_aEventSinkHelpers = new System.Collections.ArrayList();
    }

    /// <summary>
    /// Subscribes a MouseMove handler by registering a new sink on the connection point. Every call
    /// gets its own Advise and cookie, so adding the same handler twice registers it twice and
    /// needs two removes.
    /// </summary>
    public void add_MouseMove(__TDViewer_MouseMoveEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        // Serializes this method with every other add, every remove and Dispose, since they all
        // read and replace the same two fields.
        System.Threading.Monitor.Enter(this);
        try
        {
            // The connection is made on the first add of any event, not in the constructor, and is
            // made again after a remove or Dispose has torn it down.
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // Registers the sink with the COM source, which hands back a cookie identifying this
            // one registration; Unadvise later needs exactly that cookie.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_MouseMoveDelegate = handler;
            // The helper joins the list only after Advise has succeeded, so if Advise throws
            // nothing is recorded and the finally still releases the lock.
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes the first registered MouseMove sink whose delegate equals the handler and stops. A
    /// handler that was never added, or whose helpers are already gone, leaves everything
    /// unchanged.
    /// </summary>
    public void remove_MouseMove(__TDViewer_MouseMoveEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            // Null means nothing is subscribed (never connected, last handler removed, or
            // disposed), so the call does nothing.
            if ((this.m_aEventSinkHelpers != null))
            {
                // Counts helpers of all events, captured before RemoveAt. It tells whether the
                // helper being removed is the last one keeping the connection alive.
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    // Helpers added for other events hold no delegate in this field, so they are
                    // skipped. Delegate Equals compares target and method, so a separately created
                    // delegate for the same method on the same object matches.
                    if (((pSinkHelper.m_MouseMoveDelegate != null)
                                && pSinkHelper.m_MouseMoveDelegate.Equals(handler)))
                    {
                        // The helper leaves the list before Unadvise runs; if Unadvise throws, the
                        // entry is already gone and the exception passes out after the lock is
                        // released.
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        // Example: with a MouseMove and a MouseUp handler registered,
                        // eventSinkCount is 2, so removing MouseMove leaves the connection open
                        // for MouseUp. Removing MouseUp later sees a count of 1 and falls through
                        // to the teardown.
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // Reached only when the removed helper was the sole entry. The COM
                        // reference is released and both fields are nulled so the next add calls
                        // Init again.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        // The index loop is left right after RemoveAt, so the shifted list and the
                        // stale count are never read again.
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Same registration pattern as the MouseMove add, storing the handler in the MouseDown slot of
    /// a new helper. Passing null still advises a sink and adds it to the list.
    /// </summary>
    public void add_MouseDown(__TDViewer_MouseDownEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            // Shares the single connection point with every other event; adding a MouseDown
            // handler while MouseMove handlers exist only adds one more Advise.
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // Each handler gets its own COM registration, so the source is advised once per
            // subscribed delegate, not once per event type.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_MouseDownDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one MouseDown registration matching the handler. A helper stored with a null
    /// delegate never satisfies the check below, so such a registration is undone only by Dispose.
    /// </summary>
    public void remove_MouseDown(__TDViewer_MouseDownEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                // Example: three helpers in total (two MouseDown, one MouseMove). Removing one
                // MouseDown sees 3, unadvises that helper and keeps the connection.
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_MouseDownDelegate != null)
                                && pSinkHelper.m_MouseDownDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        // Any count above one means helpers remain in the list, whatever their
                        // event, so the connection point must stay alive.
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // The list is empty at this point, so releasing the connection point here
                        // leaves no cookie without its connection.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a MouseUp handler. If Init or Advise throws, no helper is stored and the handler
    /// is simply not subscribed.
    /// </summary>
    public void add_MouseUp(__TDViewer_MouseUpEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // The cookie is copied into the helper right after Advise; the matching remove and
            // Dispose use it to end this registration.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_MouseUpDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one MouseUp registration equal to the handler and stops at the first match, so a
    /// duplicate still fires until removed again.
    /// </summary>
    public void remove_MouseUp(__TDViewer_MouseUpEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    // Only helpers created by add_MouseUp have this field set, so a handler
                    // registered for another event is never matched here even if it is the same
                    // delegate.
                    if (((pSinkHelper.m_MouseUpDelegate != null)
                                && pSinkHelper.m_MouseUpDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // Tearing down here is shared with every other event: after this line the
                        // list is null and all add methods reconnect through Init.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a RigaColonna handler through a new, separately advised sink, storing it in that
    /// event's delegate field of the helper.
    /// </summary>
    public void add_RigaColonna(__TDViewer_RigaColonnaEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // Failure here leaves the connection point (possibly just created by Init) in place
            // with no new helper, so later adds reuse it.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_RigaColonnaDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one RigaColonna registration matching the handler. When the list is null because
    /// nothing is connected, the call returns without touching the connection point.
    /// </summary>
    public void remove_RigaColonna(__TDViewer_RigaColonnaEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_RigaColonnaDelegate != null)
                                && pSinkHelper.m_RigaColonnaDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        // Ends the COM registration recorded for this helper; the source stops
                        // calling this sink, while other helpers keep their own cookies.
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // Example: a single RigaColonna handler was the only subscription, so
                        // eventSinkCount was 1 and the whole connection is released here.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes an AnnotationMove handler. Lazily connecting here means an object that never gets
    /// a handler never touches its connection point.
    /// </summary>
    public void add_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // The out cookie is only meaningful when Advise returns normally; the preset zero is
            // never stored because an exception skips the assignments below.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_AnnotationMoveDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one AnnotationMove registration equal to the handler, leaving registrations for
    /// every other event and any later duplicates untouched.
    /// </summary>
    public void remove_AnnotationMove(__TDViewer_AnnotationMoveEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    // The null check guards the Equals call, since helpers belonging to other
                    // events leave this field empty.
                    if (((pSinkHelper.m_AnnotationMoveDelegate != null)
                                && pSinkHelper.m_AnnotationMoveDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // After the last helper is gone the connection point is released here
                        // rather than kept for a possible future add.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a PostItModificato handler, following the same lock, lazy Init and per-handler
    /// Advise sequence as the other add methods.
    /// </summary>
    public void add_PostItModificato(__TDViewer_PostItModificatoEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            // The helper records which delegate this cookie belongs to, so the matching remove can
            // find the cookie again from the handler alone.
            pSinkHelper.m_PostItModificatoDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes the first PostItModificato registration whose delegate equals the handler; nothing
    /// is thrown when no match exists.
    /// </summary>
    public void remove_PostItModificato(__TDViewer_PostItModificatoEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_PostItModificatoDelegate != null)
                                && pSinkHelper.m_PostItModificatoDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        // Example: helpers for PostItModificato and PDFPageChange give a count of
                        // 2; removing PostItModificato breaks here and leaves PDFPageChange
                        // delivering.
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a PDFPageChange handler, creating the connection first if no handler of any event
    /// is currently registered.
    /// </summary>
    public void add_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // A second subscription to the same event does not reuse the first helper; it gets
            // another sink and a separate cookie.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_PDFPageChangeDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one PDFPageChange registration matching the handler, and disconnects entirely if it
    /// was the last helper in the list.
    /// </summary>
    public void remove_PDFPageChange(__TDViewer_PDFPageChangeEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_PDFPageChangeDelegate != null)
                                && pSinkHelper.m_PDFPageChangeDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        // Unadvise runs while the lock is held, so no add can create a new helper
                        // on this connection between the unadvise and the teardown below.
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes an AfterPageRotate handler. Because the lock is the provider instance, any
    /// outside code locking on the same object also blocks this call.
    /// </summary>
    public void add_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            // Only this event's field is set on the new helper here.
            pSinkHelper.m_AfterPageRotateDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one AfterPageRotate registration equal to the handler.
    /// </summary>
    public void remove_AfterPageRotate(__TDViewer_AfterPageRotateEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_AfterPageRotateDelegate != null)
                                && pSinkHelper.m_AfterPageRotateDelegate.Equals(handler)))
                    {
                        // Removing by index while iterating is acceptable only because the loop
                        // breaks immediately after; continuing would skip the element shifted into
                        // this slot.
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // Runs only when this was the sole registration; releasing drops the
                        // runtime's COM reference to the connection point.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a SelAreaStop handler through its own sink and cookie on the shared connection
    /// point.
    /// </summary>
    public void add_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // A throw from the COM source here leaves the list unchanged, keeping every stored
            // helper paired with a valid cookie.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_SelAreaStopDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one SelAreaStop registration matching the handler; a null list means there is
    /// nothing to remove.
    /// </summary>
    public void remove_SelAreaStop(__TDViewer_SelAreaStopEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_SelAreaStopDelegate != null)
                                && pSinkHelper.m_SelAreaStopDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        // With more than one helper before removal, at least one registration
                        // remains on the connection, so it must not be released.
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes a RefreshAnteprimaLente handler, reconnecting through Init when a previous remove
    /// or Dispose left the connection point null.
    /// </summary>
    public void add_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            // The stored delegate is what the matching remove compares against, so callers must
            // remove with an equal delegate to unsubscribe.
            pSinkHelper.m_RefreshAnteprimaLenteDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one RefreshAnteprimaLente registration equal to the handler, disconnecting if the
    /// list held only that helper.
    /// </summary>
    public void remove_RefreshAnteprimaLente(__TDViewer_RefreshAnteprimaLenteEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_RefreshAnteprimaLenteDelegate != null)
                                && pSinkHelper.m_RefreshAnteprimaLenteDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // Nulling the list together with the connection point keeps the two fields
                        // in step, which Init and Dispose both rely on.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes an AfterLenteClosed handler using the same locked, lazily connected registration
    /// as the other events.
    /// </summary>
    public void add_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            // The cookie returned here is unique to this registration and is the only handle
            // Unadvise accepts for it.
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            pSinkHelper.m_AfterLenteClosedDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one AfterLenteClosed registration matching the handler and stops at the first match.
    /// </summary>
    public void remove_AfterLenteClosed(__TDViewer_AfterLenteClosedEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_AfterLenteClosedDelegate != null)
                                && pSinkHelper.m_AfterLenteClosedDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        // Example: two AfterLenteClosed registrations of the same handler give a
                        // count of 2; the first remove only unadvises one of them.
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Subscribes an AfterProtocolloIvaIsMoved handler; this is the last of the eleven events that
    /// share the single helper list and connection point.
    /// </summary>
    public void add_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler)
    {
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        int cookie = 0;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_ConnectionPoint == null))
            {
                this.Init();
            }
            pSinkHelper = new GaldeZo.__TDViewer_SinkHelper();
            this.m_ConnectionPoint.Advise(pSinkHelper, out cookie);
            pSinkHelper.m_dwCookie = cookie;
            // The helper's other event fields are not set here, so this helper matches only the
            // AfterProtocolloIvaIsMoved remove.
            pSinkHelper.m_AfterProtocolloIvaIsMovedDelegate = handler;
            this.m_aEventSinkHelpers.Add(pSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes one AfterProtocolloIvaIsMoved registration equal to the handler, tearing down the
    /// shared connection if no other helper remains.
    /// </summary>
    public void remove_AfterProtocolloIvaIsMoved(__TDViewer_AfterProtocolloIvaIsMovedEventHandler handler)
    {
        int eventSinkCount;
        int index;
        GaldeZo.__TDViewer_SinkHelper pSinkHelper;
        System.Threading.Monitor.Enter(this);
        try
        {
            if ((this.m_aEventSinkHelpers != null))
            {
                eventSinkCount = this.m_aEventSinkHelpers.Count;
                for (index = 0; (index < eventSinkCount); index = (index + 1))
                {
                    pSinkHelper = ((GaldeZo.__TDViewer_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((pSinkHelper.m_AfterProtocolloIvaIsMovedDelegate != null)
                                && pSinkHelper.m_AfterProtocolloIvaIsMovedDelegate.Equals(handler)))
                    {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(pSinkHelper.m_dwCookie);
                        if ((eventSinkCount > 1))
                        {
                            break;
                        }
                        // At this point no registration of any event is left, so the connection
                        // point is released and the next add starts over with Init.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                        break;
                    }
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Stores the wrapped object as a connection-point container without connecting. A COM object
    /// lacking that interface makes the cast throw. A null argument is accepted here but makes the
    /// first add fail inside Init.
    /// </summary>
    public __TDViewer_EventProvider(object obj)
    {
        this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(obj));
    }

    /// <summary>
    /// Ends every connection still open and releases the connection point. Runs Finalize
    /// through reflection, then suppresses finalization so the garbage collector does not run
    /// it a second time.
    /// </summary>
    public void Dispose()
    {
        bool lockTaken = false;
        try
        {
            // Passing lockTaken lets the finally block release the lock only if it was actually
            // acquired.
            System.Threading.Monitor.Enter(this, ref lockTaken);
            // A null connection point means there is nothing registered (never subscribed, or the
            // last handler was removed), so only the finalization steps below run.
            if (this.m_ConnectionPoint != null)
            {
                // The list is non-null whenever the connection point is, because Init creates both
                // and the teardowns clear both together.
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    GaldeZo.__TDViewer_SinkHelper helper = (GaldeZo.__TDViewer_SinkHelper)this.m_aEventSinkHelpers[index];
                    // Every remaining registration is ended with its own cookie before the
                    // connection point itself is released, whichever event it belonged to.
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                }
                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                this.m_ConnectionPoint = null;
                // Clearing both fields means a later add reconnects through Init instead of using
                // the released reference.
                this.m_aEventSinkHelpers = null;
            }
        }
        finally
        {
            // Exiting without holding the lock would throw, so the release depends on lockTaken.
            if (lockTaken)
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
        System.GC.SuppressFinalize(this);
    }
}
}
