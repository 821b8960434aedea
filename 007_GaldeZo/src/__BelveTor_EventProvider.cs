/*
 * Turns a COM object's outgoing events into .NET add/remove calls. The constructor only stores the
 * object as a connection point container, and nothing is connected until the first add_ call,
 * which runs Init to look up one connection point and create the helper list. All seventeen event
 * pairs share that single connection point and list, so helpers for different events sit side by
 * side, and a remove_ picks its helper by checking only the delegate field for its own event. When
 * the last helper of any kind is removed, or Dispose runs, both shared fields go back to null and
 * the next add_ starts over through Init.
 */
namespace GaldeZo
{
    using System;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Threading;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// Implements the __BelveTor_Event add/remove pairs by giving every subscribed delegate its own
    /// __BelveTor_SinkHelper and its own Advise connection, identified by the cookie the connection
    /// point returns. Every add_ and remove_ method locks this instance, so the helper list, the
    /// connection point and the lazy Init never change from two threads at once.
    /// </summary>
    internal sealed class __BelveTor_EventProvider : __BelveTor_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never cleared, so Init can query it again after the
        /// connection point has been released by a last removal or by Dispose.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds the helper of every live subscription, across all events, in the order they were
        /// added. It is null before the first add_ and again after the last remove_ or Dispose, so
        /// every remove_ checks it for null before reading Count.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Doubles as the initialization flag: the add_ methods call Init only while this is null.
        /// Init assigns it together with the helper list, and every teardown path clears both, so
        /// the two are null or non-null together.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Called only from the add_ methods, while they hold the lock on this instance and only
        /// when the connection point is null. If FindConnectionPoint throws, the fields keep their
        /// null values and the following add_ simply tries Init again.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pCP = null;
            // Builds the interface ID of the outgoing event interface from sixteen raw bytes, the
            // length the Guid(byte[]) constructor requires; the value must match what the COM
            // object publishes or the lookup below fails.
            Guid tmp = new Guid(new byte[] { 0xec, 0xb3, 0x20, 0x94, 0x1b, 0x7, 0x7b, 0x40, 0xb9, 0x1e, 0xa3, 6, 0xe7, 110, 0xf8, 60 });
            // Asks the container for the connection point serving that interface ID; through the
            // ComTypes interop declaration a failing HRESULT from the object surfaces as an
            // exception.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pCP);
            m_ConnectionPoint = (IConnectionPoint)pCP;
            // A fresh, empty list on every Init, so subscriptions from before a teardown cannot
            // reappear after the connection point is looked up again.
            m_aEventSinkHelpers = new ArrayList();
            return;
        }

        /// <summary>
        /// Subscribes cb to SelezioneDaKey: makes sure the connection point exists, connects a new
        /// helper to it and records cb in the helper's SelezioneDaKey field. Adding the same
        /// delegate twice creates two helpers with two cookies, and each needs its own remove_
        /// call.
        /// </summary>
        public void add_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            // Tells the finally block whether Monitor.Enter actually acquired the lock, so Exit is
            // never called for a lock this thread does not hold, even if Enter itself is
            // interrupted.
            bool lockTaken = false;
            try
            {
                // Locks on the provider object itself, so any other code that locks this same
                // instance contends with subscriptions and Dispose.
                Monitor.Enter(this, ref lockTaken);
                // Lazy setup: true on the first subscription and again after a removal or Dispose
                // has released the connection point.
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // Only this event's field is set on the helper here; the remove_ methods of other
                // events look only at their own fields, so they never pick this helper.
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                // Registers the helper as an event sink on the connection point and returns the
                // cookie that identifies this one connection. If Advise throws, the helper never
                // reaches the list, so no remove_ or Dispose will try to end a connection that was
                // never made.
                m_ConnectionPoint.Advise(helper, out dwCookie);
                // The cookie is kept on the helper because remove_ and Dispose pass it back to
                // Unadvise; they have no other way to name this connection.
                helper.m_dwCookie = dwCookie;
                helper.m_SelezioneDaKeyDelegate = cb;
                // Appended at the end, so within one event the oldest matching subscription is the
                // first one remove_ finds.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Releases the lock whether the add succeeded or Init, Advise or the list insert
                // threw.
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Unsubscribes cb from SelezioneDaKey by ending the connection of the first helper, in
        /// insertion order, whose SelezioneDaKey delegate equals cb. A cb that was never added, or
        /// a call before any add_, changes nothing and throws nothing.
        /// </summary>
        public void remove_SelezioneDaKey(__BelveTor_SelezioneDaKeyEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Null means nothing is subscribed to any event right now, so there is nothing to
                // search.
                if (this.m_aEventSinkHelpers != null)
                {
                    // Taken before any removal; after RemoveAt the list is one shorter, and this
                    // value is then read only by the teardown test, because the loop breaks right
                    // after.
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    // The guard plus do-while behaves like a plain while loop: with an empty list
                    // the body never runs.
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            // The null test passes over helpers whose SelezioneDaKey field is
                            // unset. Delegate.Equals compares target and method, so a new delegate
                            // instance built from the same method on the same object still matches
                            // the stored one.
                            if ((helper.m_SelezioneDaKeyDelegate != null) && helper.m_SelezioneDaKeyDelegate.Equals(cb))
                            {
                                // Drops the helper from the list, then ends its connection using
                                // the cookie Advise returned for it.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count is the size before removal, so count <= 1 means the list
                                // is now empty. Example: two subscriptions, count = 2, removing
                                // one keeps the connection point; removing the other then sees
                                // count = 1 and tears everything down.
                                if (count <= 1)
                                {
                                    // Releases the runtime callable wrapper around the connection
                                    // point; the field is nulled at once so nothing uses the
                                    // released wrapper, and the next add_ calls Init again.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Stops after the first match, so one call removes one
                                // subscription; it also keeps the loop from indexing a list whose
                                // items shifted left by RemoveAt.
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to Cliccato the same way, with the delegate stored in the helper's
        /// Cliccato field; the helper joins the same shared list as helpers for every other event.
        /// </summary>
        public void add_Cliccato(__BelveTor_CliccatoEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    // Reached only when no subscription of any event is live, since the connection
                    // point is shared by all events rather than kept per event.
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_CliccatoDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one Cliccato subscription matching cb. Because the list is shared, a Cliccato
        /// removal can be the one that empties it and releases the connection point even if the
        /// first subscription ever made was for another event.
        /// </summary>
        public void remove_Cliccato(__BelveTor_CliccatoEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            // Only the Cliccato field decides the match; a helper created by
                            // add_SelezioneDaKey with the same delegate object does not match
                            // here.
                            if ((helper.m_CliccatoDelegate != null) && helper.m_CliccatoDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: one Cliccato and one KeyDown subscription give count =
                                // 2 here, so removing the Cliccato one leaves the connection point
                                // in place for KeyDown.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to BeforeRuotato. A null cb is not rejected: a helper is still advised and
        /// listed, but no remove_ call can match it, since every match first requires a non-null
        /// field, so only Dispose ends that connection.
        /// </summary>
        public void add_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                // Runs under the lock, so two threads adding at once each make their own Advise
                // call and both helpers land in the list.
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_BeforeRuotatoDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends the first BeforeRuotato subscription equal to cb; later matches stay connected
        /// until further calls.
        /// </summary>
        public void remove_BeforeRuotato(__BelveTor_BeforeRuotatoEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_BeforeRuotatoDelegate != null) && helper.m_BeforeRuotatoDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // Unadvise receives the cookie saved at add time; the helper
                                // object itself is not handed back to the connection point.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to BeforeRuotatoBackground, a separate event with its own helper field; a
        /// delegate added here is untouched by remove_BeforeRuotato even if it is the same delegate
        /// object.
        /// </summary>
        public void add_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_BeforeRuotatoBackgroundDelegate = cb;
                // The list insert comes last, so the helper is listed only once it has both its
                // cookie and its delegate.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Same search and teardown as the other remove_ methods, keyed on the
        /// BeforeRuotatoBackground field.
        /// </summary>
        public void remove_BeforeRuotatoBackground(__BelveTor_BeforeRuotatoBackgroundEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_BeforeRuotatoBackgroundDelegate != null) && helper.m_BeforeRuotatoBackgroundDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Released only when this call removed the last helper of all
                                    // events, not merely the last BeforeRuotatoBackground one.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to Ruotato by storing it in the helper's Ruotato field after the helper is
        /// connected.
        /// </summary>
        public void add_Ruotato(__BelveTor_RuotatoEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Both the null test and Init run inside the lock, so two concurrent first
                // subscriptions cannot each look up a connection point.
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_RuotatoDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one Ruotato subscription; when the list is null or holds no match, the method
        /// returns without touching the connection point.
        /// </summary>
        public void remove_Ruotato(__BelveTor_RuotatoEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_RuotatoDelegate != null) && helper.m_RuotatoDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // Nulling the list as well keeps it in step with the
                                    // connection point, which is what the null test at the top of
                                    // every remove_ relies on.
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to KeyDown with one more connection on the shared connection point; each
        /// call costs a separate Advise, so ten KeyDown subscribers mean ten connections.
        /// </summary>
        public void add_KeyDown(__BelveTor_KeyDownEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_KeyDownDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Removes the first KeyDown helper whose delegate equals cb. Example: list [KeyDown a,
        /// Cliccato b, KeyDown a]; remove_KeyDown(a) removes index 0 only, leaving [Cliccato b,
        /// KeyDown a] with the connection point still held.
        /// </summary>
        public void remove_KeyDown(__BelveTor_KeyDownEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_KeyDownDelegate != null) && helper.m_KeyDownDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to Eliminato; the lock is held for the whole call, including the call into
        /// the COM object, so Advise never overlaps another add_, remove_ or Dispose on this
        /// provider.
        /// </summary>
        public void add_Eliminato(__BelveTor_EliminatoEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_EliminatoDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one Eliminato subscription equal to cb, comparing with Delegate.Equals rather than
        /// reference identity.
        /// </summary>
        public void remove_Eliminato(__BelveTor_EliminatoEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            // A multicast cb equals a stored delegate only when their invocation
                            // lists match, so removing a combined delegate does not strip its
                            // parts one by one.
                            if ((helper.m_EliminatoDelegate != null) && helper.m_EliminatoDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to AfterLoadRange; if Init or Advise throws, the exception reaches the
        /// caller after the lock is released and no subscription is recorded.
        /// </summary>
        public void add_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_AfterLoadRangeDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one AfterLoadRange subscription. The shared list is scanned from the start, so the
        /// search grows with the number of live helpers of all events.
        /// </summary>
        public void remove_AfterLoadRange(__BelveTor_AfterLoadRangeEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_AfterLoadRangeDelegate != null) && helper.m_AfterLoadRangeDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // If Unadvise throws, the helper has already left the list, and
                                // the exception propagates after the finally block releases the
                                // lock.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to DblCliccato by connecting a new helper and storing cb in its
        /// DblCliccato field.
        /// </summary>
        public void add_DblCliccato(__BelveTor_DblCliccatoEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_DblCliccatoDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends the earliest DblCliccato subscription equal to cb; DblCliccato and Cliccato helpers
        /// are told apart only by which field is set, not by separate lists.
        /// </summary>
        public void remove_DblCliccato(__BelveTor_DblCliccatoEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_DblCliccatoDelegate != null) && helper.m_DblCliccatoDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: a single DblCliccato subscription and nothing else
                                // gives count = 1, so removing it releases the connection point
                                // and clears the list.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to ProgressLoadFile; when subscriptions to other events already exist, it
        /// reuses the current connection point and skips Init.
        /// </summary>
        public void add_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_ProgressLoadFileDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one ProgressLoadFile subscription matching cb, using the same scan, Unadvise and
        /// last-helper teardown as the other remove_ methods.
        /// </summary>
        public void remove_ProgressLoadFile(__BelveTor_ProgressLoadFileEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    // Counts helpers of every event, not only ProgressLoadFile ones, which is why
                    // the teardown test below sees the whole list.
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_ProgressLoadFileDelegate != null) && helper.m_ProgressLoadFileDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to AfterPageSelected; the helper is connected first and only then given
        /// its cookie and cb.
        /// </summary>
        public void add_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_AfterPageSelectedDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one AfterPageSelected subscription; AfterPageUnSelected uses a different helper
        /// field, so removing one never ends the other.
        /// </summary>
        public void remove_AfterPageSelected(__BelveTor_AfterPageSelectedEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_AfterPageSelectedDelegate != null) && helper.m_AfterPageSelectedDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to AfterPageUnSelected with its own helper and cookie; the same delegate
        /// may be subscribed to AfterPageSelected and AfterPageUnSelected at once through two
        /// separate helpers.
        /// </summary>
        public void add_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_AfterPageUnSelectedDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one AfterPageUnSelected subscription matching cb, or does nothing if none matches.
        /// </summary>
        public void remove_AfterPageUnSelected(__BelveTor_AfterPageUnSelectedEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            // The null test comes first so that Equals is never called on an unset
                            // field.
                            if ((helper.m_AfterPageUnSelectedDelegate != null) && helper.m_AfterPageUnSelectedDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to AfterPageHighlight on the shared connection point; after a teardown,
        /// Init runs before Advise so there is a connection point to advise on.
        /// </summary>
        public void add_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_AfterPageHighlightDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends the first AfterPageHighlight subscription equal to cb; other AfterPageHighlight
        /// helpers with the same delegate stay connected.
        /// </summary>
        public void remove_AfterPageHighlight(__BelveTor_AfterPageHighlightEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_AfterPageHighlightDelegate != null) && helper.m_AfterPageHighlightDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Reached only when the list held exactly one helper before
                                    // this removal, so no other subscription of any event is cut
                                    // off.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to TagsDopoSposta; the helper is connected and listed under the lock, so a
        /// concurrent remove_ sees it either fully recorded or not at all.
        /// </summary>
        public void add_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_TagsDopoSpostaDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one TagsDopoSposta subscription matching cb; returns quietly when nothing is
        /// subscribed.
        /// </summary>
        public void remove_TagsDopoSposta(__BelveTor_TagsDopoSpostaEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_TagsDopoSpostaDelegate != null) && helper.m_TagsDopoSpostaDelegate.Equals(cb))
                            {
                                // Later helpers shift down one index here; the break below ends
                                // the loop before that shift matters.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to CtrlPress with its own connection and cookie.
        /// </summary>
        public void add_CtrlPress(__BelveTor_CtrlPressEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_CtrlPressDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one CtrlPress subscription; CtrlPress and ShiftPress use separate helper fields, so
        /// each needs its own remove_.
        /// </summary>
        public void remove_CtrlPress(__BelveTor_CtrlPressEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_CtrlPressDelegate != null) && helper.m_CtrlPressDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to ShiftPress through a fresh helper; subscriptions share nothing but the
        /// connection point and the list.
        /// </summary>
        public void add_ShiftPress(__BelveTor_ShiftPressEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_ShiftPressDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends the first ShiftPress subscription equal to cb, searching the shared list from the
        /// oldest helper.
        /// </summary>
        public void remove_ShiftPress(__BelveTor_ShiftPressEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_ShiftPressDelegate != null) && helper.m_ShiftPressDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Subscribes cb to AfterUpdateStrutDoc with the same lazy Init, Advise and list insert as
        /// the other add_ methods.
        /// </summary>
        public void add_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler cb)
        {
            __BelveTor_SinkHelper helper;
            int dwCookie;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (m_ConnectionPoint == null)
                {
                    this.Init();
                }
                helper = new __BelveTor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(helper, out dwCookie);
                helper.m_dwCookie = dwCookie;
                helper.m_AfterUpdateStrutDocDelegate = cb;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Ends one AfterUpdateStrutDoc subscription matching cb; if it was the only live helper,
        /// the connection point is released and the fields are reset, so a later Dispose finds
        /// nothing to do.
        /// </summary>
        public void remove_AfterUpdateStrutDoc(__BelveTor_AfterUpdateStrutDocEventHandler cb)
        {
            int count;
            int index;
            __BelveTor_SinkHelper helper;
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (index < count)
                    {
                        do
                        {
                            helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                            if ((helper.m_AfterUpdateStrutDocDelegate != null) && helper.m_AfterUpdateStrutDocDelegate.Equals(cb))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            return;
        }

        /// <summary>
        /// Keeps the source object as a connection point container; the cast throws
        /// InvalidCastException when the object does not support that interface, and no connection
        /// is made until the first add_ call.
        /// </summary>
        public __BelveTor_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer)container;
            return;
        }

        /// <summary>
        /// Ends every connection still open, releases the connection point and suppresses
        /// finalization.
        /// </summary>
        public void Dispose()
        {
            bool lockTaken = false;
            try
            {
                // Takes the same lock as the add_ and remove_ methods, so Dispose cannot run while
                // a subscription is half built.
                Monitor.Enter(this, ref lockTaken);
                // Null means nothing is connected, because no add_ ever ran, all subscriptions
                // were removed, or Dispose already ran; repeated calls then do nothing further.
                if (this.m_ConnectionPoint != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    // Walks the list without removing from it, so indices stay valid; the whole
                    // list is dropped afterwards instead.
                    for (int index = 0; index < count; index++)
                    {
                        __BelveTor_SinkHelper helper = (__BelveTor_SinkHelper)this.m_aEventSinkHelpers[index];
                        // Ends each remaining connection with the cookie Advise returned; helpers
                        // of every event are treated alike here.
                        this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    // The container reference is kept, so an add_ after Dispose calls Init and
                    // connects again.
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
            // Runs after the lock is released and whether or not anything was connected.
            GC.SuppressFinalize(this);
            return;
        }
    }
}
