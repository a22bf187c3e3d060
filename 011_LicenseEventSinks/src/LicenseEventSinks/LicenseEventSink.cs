/*
 * Exposes the outgoing events of a COM object as ordinary .NET events. The first add accessor to
 * run looks up one connection point on the container given to the constructor. Each add then
 * advises a new sink helper on that point and keeps it in a shared list, together with its cookie
 * and the one handler it forwards to. Each remove finds the first helper that holds an equal
 * handler for its event and unadvises it by cookie. When that helper was the last one, the remove
 * releases the connection point and clears both fields, so the next add repeats the lookup. All
 * thirteen events share that connection point, that list and a lock on the instance.
 */
namespace LicenseEventSinks {
    internal sealed partial class LicenseEventSink : LogicNPLicensing._DCryptoLicenseEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set only by the constructor and never cleared, so Init can look up the connection point
        /// again after a remove has released it.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer connectionPointContainer;
        /// <summary>
        /// Holds one helper per subscribed handler, across all events. It is null before the first
        /// add and again after the last helper is removed, at the same moments that connectionPoint
        /// is null.
        /// </summary>
        private System.Collections.ArrayList sinkHelpers;
        /// <summary>
        /// Null means either not yet connected or already released. Every add accessor tests this
        /// field, not sinkHelpers, to decide whether Init must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint;
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint point = null;

            // The 16 bytes form the IID of the outgoing interface whose connection point is
            // requested. The Guid(byte[]) constructor accepts exactly 16 bytes.
            System.Guid eventsIid = new System.Guid(new byte[] {99, 80, 94, 125, 147, 29, 125, 64, 160, 127, 221, 112, 205, 221, 147, 186});
            // Through the ComTypes interface a failing HRESULT is raised as an exception. Both
            // fields then stay null, and the add that called Init fails before it reaches Advise.
            this.connectionPointContainer.FindConnectionPoint(ref eventsIid, out point);
            this.connectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)point;
            // The list is created only after the lookup succeeds, which keeps connectionPoint and
            // sinkHelpers set or null together.
            this.sinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// The add accessor subscribes one handler by registering a helper of its own with the COM
        /// source. The remove accessor undoes one such registration.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_CumulativeRunTimeExceededEventHandler CumulativeRunTimeExceeded {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            // This lock is shared by every accessor of every event, because all of them read and
            // replace the same two fields.
            lock (((object)(this))) {
                // The first subscription, or the first one after the last handler was removed,
                // triggers the connection point lookup here.
                if (this.connectionPoint == null) {
                    this.Init();
                }
                // Each handler gets a new helper object. Only the delegate field for this event is
                // set on it, so it forwards nothing for the other events.
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper as a callback on the source and returns a cookie
                // naming that registration. If Advise throws, the helper is never added to the
                // list and nothing else changes.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                // The cookie is kept on the helper because the remove accessor needs it for
                // Unadvise.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_CumulativeRunTimeExceededDelegate = value;
                // Adding the helper to the list is what lets a later remove find it by its
                // delegate.
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                // When no handler has been added, or the last one has already gone, sinkHelpers is
                // null and the remove does nothing.
                if(this.sinkHelpers != null) {
                    // The count is taken before any removal. It serves both as the loop bound and
                    // as the test for whether the matching helper was the only one left.
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            // The null check skips helpers that belong to other events. Delegate
                            // Equals compares target and method, so a newly created delegate for
                            // the same method on the same object still matches.
                            if (
                            helper.m_CumulativeRunTimeExceededDelegate != null && helper.m_CumulativeRunTimeExceededDelegate.Equals(value)) {
                                // Only the first match is removed. A handler added twice has two
                                // helpers, so it needs two removes to be fully unsubscribed.
                                this.sinkHelpers.RemoveAt(index);
                                // This uses the cookie stored by the add accessor, so the source
                                // stops calling this helper.
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: with helpers [A, B], removing B sees count 2, matches
                                // at index 1, unadvises B and keeps the point. Removing A
                                // afterwards sees count 1 and releases the point.
                                if (count <= 1)
                                {
                                    // The connection point is released only when the list held
                                    // just this one helper, whichever event it belonged to.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // Clearing both fields makes the next add of any event run
                                    // Init again with a new list.
                                    this.sinkHelpers = null;
                                }
                                // Leaving right after RemoveAt matters, because the captured count
                                // and index no longer match the shortened list.
                                break;
                            }
                            // If no helper matches, the loop runs out without error and the
                            // registrations stay as they were.
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Follows the same add and remove pattern as CumulativeRunTimeExceeded, but through the
        /// helper's RunTimeExceeded delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_RunTimeExceededEventHandler RunTimeExceeded {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // The cookie returned here is unique to this registration, even when the same
                // handler is also subscribed to other events.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_RunTimeExceededDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                // A remove with no prior add of any event returns here without touching the
                // connection point.
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_RunTimeExceededDelegate != null && helper.m_RunTimeExceededDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                // The last-helper test counts helpers of every event, not only
                                // RunTimeExceeded ones. While another event still has a
                                // subscriber, the connection point stays open.
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's GetLocalMachineCode delegate field. Any result this
        /// event returns is handled inside the helper, not here.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_GetLocalMachineCodeEventHandler GetLocalMachineCode {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // Advise runs inside the lock, so two threads subscribing at once cannot both run
                // Init or interleave their list updates.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_GetLocalMachineCodeDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            // Only a helper created by this event's add accessor has a non-null
                            // delegate in this field.
                            if (
                            helper.m_GetLocalMachineCodeDelegate != null && helper.m_GetLocalMachineCodeDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // After the release, a new add calls FindConnectionPoint again
                                    // on the container, which is still held.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Wires handlers to the helper's IsMachineCodeValid delegate field, using one COM
        /// registration per handler.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_IsMachineCodeValidEventHandler IsMachineCodeValid {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // If the source refuses the advise, the exception leaves this event's list entries
                // and the connection point as they were before the call.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_IsMachineCodeValidDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            // Comparison uses Equals, not reference identity, so a remove may pass
                            // a different delegate instance than the one added.
                            if (
                            helper.m_IsMachineCodeValidDelegate != null && helper.m_IsMachineCodeValidDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Only reached when this helper was the single remaining
                                    // entry, for example the sole subscriber of any event.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Forwards through the helper's FloatingHeartBeat delegate field and shares the connection
        /// point with every other event.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_FloatingHeartBeatEventHandler FloatingHeartBeat {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // Each subscription costs one Advise and one cookie on the source. Three handlers
                // on this event mean three separate callbacks per event raised by the source.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_FloatingHeartBeatDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            // The cast assumes the list holds only sink helpers, which holds
                            // because add accessors are the only code that fills it.
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_FloatingHeartBeatDelegate != null && helper.m_FloatingHeartBeatDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Releasing here drops this wrapper's reference to the
                                    // connection point object. The container itself is kept.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's LeaseExpired delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_LeaseExpiredEventHandler LeaseExpired {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // The order matters: Init must finish before Advise, because Advise goes through
                // the connection point that Init sets.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_LeaseExpiredDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_LeaseExpiredDelegate != null && helper.m_LeaseExpiredDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // Nulling sinkHelpers also sends later removes of any event
                                    // down the early null check until something is added again.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's IsDeactivationRecordPresent delegate field. Add and
        /// remove must be paired per handler, just as for the other events.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_IsDeactivationRecordPresentEventHandler IsDeactivationRecordPresent {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // The same connection point carries calls for every event, and the helper selects
                // which of its delegates to call.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_IsDeactivationRecordPresentDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_IsDeactivationRecordPresentDelegate != null && helper.m_IsDeactivationRecordPresentDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // Both fields are cleared in the same step, which preserves
                                    // the rule that they are null together.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's CreateDeactivationRecord delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_CreateDeactivationRecordEventHandler CreateDeactivationRecord {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // Under the shared lock, subscriptions to this and other events are added to the
                // list one after another.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_CreateDeactivationRecordDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_CreateDeactivationRecordDelegate != null && helper.m_CreateDeactivationRecordDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // After this point a remove of any other handler is a no-op,
                                    // because the list is empty and has been discarded.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's DeleteDeactivationRecord delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_DeleteDeactivationRecordEventHandler DeleteDeactivationRecord {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // The helper is given to COM as the callback object before its delegate is set.
                // Both steps happen inside the lock.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_DeleteDeactivationRecordDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_DeleteDeactivationRecordDelegate != null && helper.m_DeleteDeactivationRecordDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // The cleared list is recreated by Init, and the old helpers
                                    // are no longer referenced from here.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's SaveEvaluationInfo delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_SaveEvaluationInfoEventHandler SaveEvaluationInfo {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // Each add makes its own COM call, so the time it takes grows with the number of
                // handlers only through the list append.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_SaveEvaluationInfoDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_SaveEvaluationInfoDelegate != null && helper.m_SaveEvaluationInfoDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // Once the list is released, the next subscription to any
                                    // event re-establishes the connection.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's LoadEvaluationInfo delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_LoadEvaluationInfoEventHandler LoadEvaluationInfo {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // When connectionPoint was non-null on entry, the list already exists, so the Add
                // below cannot hit a null list.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_LoadEvaluationInfoDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_LoadEvaluationInfoDelegate != null && helper.m_LoadEvaluationInfoDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // The connection point and the list are reset together, so the
                                    // add path and the remove path keep seeing a consistent state.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's SaveCustomInfo delegate field.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_SaveCustomInfoEventHandler SaveCustomInfo {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // A failing Advise raises an exception, so no cookie of zero is ever stored for an
                // unregistered helper.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_SaveCustomInfoDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if(this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_SaveCustomInfoDelegate != null && helper.m_SaveCustomInfoDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // From here on, adding a handler to any event repeats the
                                    // lookup against the stored container.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Subscribes through the helper's LoadCustomInfo delegate field, the last of the thirteen
        /// events.
        /// </summary>
        public event LogicNPLicensing._DCryptoLicenseEvents_LoadCustomInfoEventHandler LoadCustomInfo {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        add {
            lock (((object)(this))) {
                if (this.connectionPoint == null) {
                    this.Init();
                }
                LogicNPLicensing._DCryptoLicenseEvents_SinkHelper sinkHelper = new LogicNPLicensing._DCryptoLicenseEvents_SinkHelper();
                int cookie = 0;
                // The cookie and the delegate are both on the helper before the lock is released,
                // so a concurrent remove never sees a half-filled entry.
                this.connectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_LoadCustomInfoDelegate = value;
                this.sinkHelpers.Add(sinkHelper);
            }
        }
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        remove {
            lock(((object)(this))) {
                if (this.sinkHelpers != null) {
                    int count = this.sinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            LogicNPLicensing._DCryptoLicenseEvents_SinkHelper helper = (LogicNPLicensing._DCryptoLicenseEvents_SinkHelper)this.sinkHelpers[index];
                            if (
                            helper.m_LoadCustomInfoDelegate != null && helper.m_LoadCustomInfoDelegate.Equals(value)) {
                                this.sinkHelpers.RemoveAt(index);
                                this.connectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.connectionPoint);
                                    this.connectionPoint = null;
                                    // This resets the sink to the same state it had right after
                                    // construction.
                                    this.sinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            }
        }
        }
        
        /// <summary>
        /// Only stores the container. No COM call happens until the first handler is added, so
        /// creating the sink costs no round trip.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public LicenseEventSink(object container) {
            // The cast throws InvalidCastException when the object does not expose
            // IConnectionPointContainer, so a bad container fails here rather than at the first
            // add.
            this.connectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }


        /// <summary>
        /// Dispose releases nothing directly. Any cleanup comes from the finalizer it invokes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void Dispose() {
            // Invoking the virtual Object.Finalize through reflection dispatches to the
            // most-derived override for this instance, so the class's own finalizer runs if it has
            // one.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Suppressing finalization afterwards stops the garbage collector from running that
            // finalizer a second time.
            System.GC.SuppressFinalize(this);
        }
    }
}
