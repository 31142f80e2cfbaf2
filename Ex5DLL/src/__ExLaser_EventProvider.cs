/*
 * Turns COM connection-point callbacks into .NET events. Each of the nine events connects lazily
 * to the source's outgoing interface and registers a new sink helper that holds the subscriber's
 * delegate. The helper and its advise cookie are kept in one shared list. Removing a handler finds
 * the first helper whose delegate for that event equals the given one and unadvises its cookie. If
 * that helper was the last one in the list, remove also releases the connection point and clears
 * both fields, so the next add starts over through Init. Every add and remove holds the monitor on
 * this instance, so the list, the connection point and the cookies change together.
 */
namespace Ex5DLL
{
    internal sealed partial class __ExLaser_EventProvider : System.IDisposable, __ExLaser_Event
    {
        /// <summary>
        /// Set once by the constructor and read only by Init. It is never cleared, so the provider
        /// can reconnect after the last handler has been removed.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one helper per successful add, in subscription order, for all events together. It
        /// is null before the first add and again after the last matching remove; the remove
        /// accessors test that null to return early.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null until Init runs, and null again once the last helper is removed; add tests it to
        /// decide whether Init is needed. Both fields become null at the same moment, so add and
        /// remove check different fields for the same state.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Finds the connection point for the outgoing interface and starts an empty helper list.
        /// Callers hold the lock and call it only while m_ConnectionPoint is null, so a list that
        /// still holds live cookies is never replaced.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = default(System.Runtime.InteropServices.ComTypes.IConnectionPoint);
            System.Guid g;
            // Interface id of the outgoing event interface.
            g = typeof(__ExLaser).GUID;
            // If this call throws, neither field has been assigned yet, so the next add again sees
            // a null connection point and retries.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Sets the pattern that every event below repeats; only the helper field that carries the
        /// delegate differs from event to event.
        /// </summary>
        public event __ExLaser_WarmingupEventHandler Warmingup
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    // With the ref overload, lockTaken turns true only once the monitor is
                    // actually held, so the finally block exits only a lock this call owns.
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Lazy connect on the first subscription, or on the first one after every
                    // handler of every event was removed.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    // Creates a new helper for each add, even when the same delegate is added
                    // twice; each one gets its own cookie and list entry, so two adds need two
                    // removes.
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // Advise registers the helper with the source and returns the cookie that
                    // Unadvise needs later. If it throws, the helper never reaches the list and
                    // the finally still releases the lock.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    // Kept on the helper so that remove can unadvise exactly this registration.
                    h.m_dwCookie = cookie;
                    h.m_WarmingupDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // A null list means nothing was added or the last handler is already gone, so
                    // remove does nothing. Remove also does nothing when no helper matches.
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    // cnt is the count before any removal, so cnt of 1 below means the only
                    // remaining helper is being removed.
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Helpers added for other events leave this field null and are
                            // skipped. Delegate.Equals compares target and method, so a new
                            // delegate built from the same method still matches. Only the first
                            // match is removed.
                            if (((h.m_WarmingupDelegate != null)
                                        && h.m_WarmingupDelegate.Equals(value)))
                            {
                                // The entry leaves the list before Unadvise, and the loop breaks
                                // straight after, so the shifted indexes are never read.
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // Other helpers still hold cookies on this connection point, so it
                                // stays open. Example: with the list [Warmingup helper,
                                // Measurements helper], removing the Measurements handler gives
                                // cnt 2, skips index 0, removes index 1 and breaks here.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // The last helper is gone, so the COM reference is released and
                                // both fields are nulled; the next add then calls Init and the
                                // next remove returns early. Example: cnt 1, match at index 0,
                                // list empty, connection released.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern as Warmingup, with the handler kept in m_LaserRunningDelegate.
        /// </summary>
        public event __ExLaser_LaserRunningEventHandler LaserRunning
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // The connection point is shared by every event, so Init runs here only when
                    // no event has any handler.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // Each Advise returns its own cookie; Unadvise identifies the registration by
                    // that cookie, not by the delegate.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_LaserRunningDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Returns early when the list is null, that is, when nothing is subscribed on
                    // any event.
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Only helpers created by LaserRunning's add have this field set, so
                            // helpers of other events never match here.
                            if (((h.m_LaserRunningDelegate != null)
                                        && h.m_LaserRunningDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // Keeps the connection point open while other helpers, of this
                                // event or any other, remain.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Reached only when the removed helper was the sole entry; tears
                                // down the shared connection for all events.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_MeasurementsDelegate.
        /// </summary>
        public event __ExLaser_MeasurementsEventHandler Measurements
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Reconnects if every earlier handler, of any event, has already been removed.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // If Advise fails, the helper is not listed and the lock is still released by
                    // the finally block.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_MeasurementsDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    // Taken before removal; when it is 1, the match below is the last helper.
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Matches only the first helper whose Measurements delegate equals
                            // value; any duplicate entries stay subscribed.
                            if (((h.m_MeasurementsDelegate != null)
                                        && h.m_MeasurementsDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Releases the shared connection point once the list would be
                                // empty.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_ValveStatusDelegate.
        /// </summary>
        public event __ExLaser_ValveStatusEventHandler ValveStatus
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Lazy connect shared with the other events.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // The returned cookie goes onto the helper so remove can unadvise this one
                    // registration.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_ValveStatusDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // No list means nothing is subscribed, so remove does nothing.
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // A null field marks a helper of another event, which is skipped.
                            if (((h.m_ValveStatusDelegate != null)
                                        && h.m_ValveStatusDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // Other registrations remain, so the connection point stays open.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Last helper removed: release the connection point and clear the
                                // list so the next add starts fresh.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_ExtRepRateReadDelegate.
        /// </summary>
        public event __ExLaser_ExtRepRateReadEventHandler ExtRepRateRead
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // First subscription overall, or first after everything was removed, runs
                    // Init.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // Registers this helper alone; earlier helpers keep their own cookies.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_ExtRepRateReadDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    // cnt of 1 here means the match below empties the list.
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Finds the first helper with an equal ExtRepRateRead delegate; when
                            // none matches, the loop ends with nothing changed.
                            if (((h.m_ExtRepRateReadDelegate != null)
                                        && h.m_ExtRepRateReadDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Only reached when this was the only helper left for any event.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_LaserMessengerDelegate.
        /// </summary>
        public event __ExLaser_LaserMessengerEventHandler LaserMessenger
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Connects on demand through the container the constructor stored.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // A failing Advise leaves the list unchanged, and the lock is released by the
                    // finally.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_LaserMessengerDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // A null list means there is nothing to unsubscribe.
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Helpers of other events have this field null and are skipped.
                            if (((h.m_LaserMessengerDelegate != null)
                                        && h.m_LaserMessengerDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // Helpers remain, so only this registration is dropped.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // The removed helper was the last one, so the whole connection is
                                // torn down.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_PCIcardSelectDelegate.
        /// </summary>
        public event __ExLaser_PCIcardSelectEventHandler PCIcardSelect
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Init runs only when no event currently holds a helper.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // Each add yields a distinct cookie, even when the same delegate is added
                    // again.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_PCIcardSelectDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    // The count from before removal decides below whether the connection closes.
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Removes at most one helper per call, the first equal PCIcardSelect
                            // delegate.
                            if (((h.m_PCIcardSelectDelegate != null)
                                        && h.m_PCIcardSelectDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Reached with cnt 1, so the list is now empty.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_ExtStartStateDelegate.
        /// </summary>
        public event __ExLaser_ExtStartStateEventHandler ExtStartState
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Lazy connect, shared by all events.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // The cookie returned here is what a later Unadvise must pass.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_ExtStartStateDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // Nothing subscribed, so remove returns.
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Only helpers created by ExtStartState's add carry this field.
                            if (((h.m_ExtStartStateDelegate != null)
                                        && h.m_ExtStartStateDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // With other helpers still listed, the connection point is kept.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // The last helper is gone, so the shared connection point is
                                // released and cleared.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern, with the handler kept in m_MotorSelectDelegate.
        /// </summary>
        public event __ExLaser_MotorSelectEventHandler MotorSelect
        {
            add
            {
                __ExLaser_SinkHelper h;
                int cookie;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    // First handler overall, or first after all were removed, triggers Init.
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }
                    h = new __ExLaser_SinkHelper();
                    cookie = 0;
                    // Advise runs before the helper is listed, so a failure leaves the list as it
                    // was.
                    this.m_ConnectionPoint.Advise(h, out cookie);
                    h.m_dwCookie = cookie;
                    h.m_MotorSelectDelegate = value;
                    m_aEventSinkHelpers.Add(h);
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
            remove
            {
                int cnt;
                int i;
                __ExLaser_SinkHelper h;
                bool lockTaken = false;
                try
                {
                    System.Threading.Monitor.Enter(this, ref lockTaken);
                    if ((m_aEventSinkHelpers == null))
                    {
                        return;
                    }
                    // cnt of 1 means the match below removes the final helper.
                    cnt = m_aEventSinkHelpers.Count;
                    i = 0;
                    if ((0 < cnt))
                    {
                        do
                        {
                            h = (__ExLaser_SinkHelper)(m_aEventSinkHelpers[i]);
                            // Only the first helper with an equal MotorSelect delegate is removed.
                            if (((h.m_MotorSelectDelegate != null)
                                        && h.m_MotorSelectDelegate.Equals(value)))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(h.m_dwCookie);
                                // Helpers remain, so the connection stays open.
                                if ((cnt > 1))
                                {
                                    break;
                                }
                                // Final helper removed: release the connection point and null both
                                // fields.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < cnt));
                    }
                }
                finally
                {
                    if (lockTaken)
                    {
                        System.Threading.Monitor.Exit(this);
                    }
                }
            }
        }

        /// <summary>
        /// Only stores the source; no connection is made until the first handler is added. For a
        /// COM object the cast queries for IConnectionPointContainer and throws
        /// InvalidCastException when the source lacks it.
        /// </summary>
        public __ExLaser_EventProvider(object source)
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(source));
        }

        public void Dispose()
        {
            // Runs the class's Finalize cleanup directly; SuppressFinalize then keeps the garbage
            // collector from running it a second time.
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
