/*
 * Connects COM connection-point events from a source object to .NET delegates, one subscription at
 * a time. The constructor keeps the source as an IConnectionPointContainer. The first add_ call
 * looks up the connection point for _IExFolderViewEvents and creates the list of sink helpers.
 * Each add_ method advises a new _IExFolderViewEvents_SinkHelper on that connection point, stores
 * the returned cookie and the caller's delegate in it, and appends it to the list. Each remove_
 * method unadvises the first helper holding an equal delegate of its own kind; when that was the
 * last helper, it releases the connection point and drops the list, so a later add_ starts again
 * from Init. Every add_ and remove_ call locks on the provider instance, so these calls never run
 * at the same time.
 */
namespace EXFOLDERVIEWLib {
    
    
    /// <summary>
    ///Event provider implementation for _IExFolderViewEvents
    ///</summary>
    internal sealed partial class _IExFolderViewEvents_EventProvider : _IExFolderViewEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Source object, cast to IConnectionPointContainer in the constructor. It is set once and
        /// read only by Init, so Init depends on the constructor having run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Sink helpers that are currently advised, in subscription order; each one holds one
        /// cookie and one delegate of a single event kind. It is null before the first add_ call
        /// and again after the last helper is removed. The remove_ methods test for null, so
        /// removing when nothing is subscribed does nothing.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Connection point for _IExFolderViewEvents; null means no live subscription. The add_
        /// methods treat null here as the signal to call Init, and the remove_ methods set it back
        /// to null after releasing it when the last helper goes.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point and starts an empty helper list. It is called only from
        /// add_ methods, under the instance lock, and only when m_ConnectionPoint is null. Because
        /// both fields are cleared together on the last removal, Init never discards a list that
        /// still holds advised helpers.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // The Guid attribute of the interface type names the outgoing interface to request
            // from the container; FindConnectionPoint takes it by ref.
            System.Guid iid = typeof(_IExFolderViewEvents).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref iid, out pCP);
            this.m_ConnectionPoint = pCP;
            // A new list on each Init, so after a full unsubscribe and resubscribe the helper list
            // starts empty.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        ///Event automation provider implementation for KeyDown
        ///</summary>
        public void add_KeyDown(_IExFolderViewEvents_KeyDownEventHandler value) {
            // Locks on the provider itself. Every add_ and remove_ in this class takes the same
            // lock, so changes to the list and the lazy Init cannot interleave between threads.
            System.Threading.Monitor.Enter(this);
            try {
                // Null on first use and after a remove_ released the connection point for the last
                // helper. In both cases Init rebuilds the connection point and the list before
                // Advise is called.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // Each subscription gets its own helper and its own Advise, even when the same
                // delegate is added twice. Two adds of one delegate give two helpers and two
                // cookies, and each stays advised until its own remove_ call.
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the COM source as a sink and returns a cookie for
                // this one connection. If Advise throws, the helper never reaches the list, and
                // the finally block still releases the lock.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                // Unadvise accepts only this cookie, so it is kept on the helper for the matching
                // remove_ call.
                eventSinkHelper.m_dwCookie = cookie;
                // Only the KeyDown field is set on this helper. remove_KeyDown matches a helper
                // only when m_KeyDownDelegate is non-null and equal to its argument.
                eventSinkHelper.m_KeyDownDelegate = value;
                // Appended only after Advise succeeded, so every entry in the list has a live
                // cookie.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                // Runs on every path, including exceptions from Init or Advise, so the lock is
                // always released.
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes one add_KeyDown: finds the first helper whose KeyDown delegate equals value,
        /// removes it from the list and unadvises it. A delegate that was never added, or a call
        /// when nothing is subscribed, changes nothing. A delegate added twice needs two calls to
        /// remove both.
        /// </summary>
        public void remove_KeyDown(_IExFolderViewEvents_KeyDownEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                // Null before any add_ call and after the last helper was removed; in that case
                // there is nothing to unadvise.
                if ((this.m_aEventSinkHelpers != null)) {
                    // The count is read once. The loop ends with break directly after its only
                    // RemoveAt, so the list never shrinks while the loop is still indexing it.
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Helpers made by other add_ methods have no KeyDown delegate, fail
                            // the null test and are skipped. Delegate.Equals compares target and
                            // method, so a separately built delegate for the same method and
                            // target still matches.
                            if (((eventSinkHelper.m_KeyDownDelegate != null) 
                                        && eventSinkHelper.m_KeyDownDelegate.Equals(value))) {
                                // The entry leaves the list first, and then its connection is cut
                                // using the cookie stored at add time.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // helpersCount is the size before RemoveAt, so a value of 1 means
                                // the list is now empty. Example: with one KeyDown and one Click
                                // helper, removing KeyDown sees 2 and keeps the connection point;
                                // removing Click afterwards sees 1 and releases it.
                                if ((helpersCount == 1)) {
                                    // Drops this wrapper's reference on the COM connection point
                                    // now that no sink is advised on it.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // Both fields go null together, so the next add_ of any kind
                                    // runs Init and gets a fresh connection point and list.
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Stops at the first match, so each call removes only one
                                // subscription even if the same delegate was added several times.
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for KeyUp
        ///</summary>
        public void add_KeyUp(_IExFolderViewEvents_KeyUpEventHandler value) {
            // Same lock, lazy Init, Advise and cookie steps as add_KeyDown; the new helper holds
            // the caller's delegate in m_KeyUpDelegate.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // KeyUp is the only delegate set on this helper, so remove_KeyUp can find it and
                // remove_KeyDown passes over it.
                eventSinkHelper.m_KeyUpDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose KeyUp delegate equals value. When there is no match, the
        /// list and the connection point stay as they were.
        /// </summary>
        public void remove_KeyUp(_IExFolderViewEvents_KeyUpEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Helpers from the other add_ methods have no KeyUp delegate and are
                            // skipped by this test.
                            if (((eventSinkHelper.m_KeyUpDelegate != null) 
                                        && eventSinkHelper.m_KeyUpDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: if this KeyUp helper was the only entry, helpersCount
                                // is 1 and the connection point is released. Any larger count
                                // leaves it in place for the remaining helpers.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for KeyPress
        ///</summary>
        public void add_KeyPress(_IExFolderViewEvents_KeyPressEventHandler value) {
            // add_KeyPress runs Init first only when no connection point is held. The helper then
            // gets its own Advise cookie and holds the delegate in m_KeyPressDelegate.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_KeyPressDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// The search runs upward from index 0. Example: in [KeyDown, KeyPress, KeyPress], where
        /// both KeyPress entries hold the same delegate, this call removes index 1 and leaves the
        /// entry now at index 1 advised.
        /// </summary>
        public void remove_KeyPress(_IExFolderViewEvents_KeyPressEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_KeyPressDelegate != null) 
                                        && eventSinkHelper.m_KeyPressDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // The release happens only when the removed helper was the last
                                // entry of any kind, not merely the last KeyPress entry.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for Click
        ///</summary>
        public void add_Click(_IExFolderViewEvents_ClickEventHandler value) {
            // add_Click calls Init only when m_ConnectionPoint is null, then calls Advise. The
            // cookie and m_ClickDelegate are stored on the new helper before it joins the list.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_ClickDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// remove_Click does nothing when the list is null, when it is empty, or when no helper
        /// holds an equal Click delegate. In each of these cases the connection point stays as it
        /// was.
        /// </summary>
        public void remove_Click(_IExFolderViewEvents_ClickEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    // This guard is needed because a do-while body runs at least once. The list
                    // can be empty yet non-null, for example after Init succeeded and Advise then
                    // threw, and indexing element 0 would then be out of range.
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_ClickDelegate != null) 
                                        && eventSinkHelper.m_ClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // The cookie passed here is the one add_Click stored on this same
                                // helper, so only that one connection is cut.
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for BeforeCollapse
        ///</summary>
        public void add_BeforeCollapse(_IExFolderViewEvents_BeforeCollapseEventHandler value) {
            // add_BeforeCollapse: the lock is held across Init, Advise and the list append, so
            // another thread cannot see a helper in the list without its cookie.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Stored after the cookie; only remove_BeforeCollapse compares against this field.
                eventSinkHelper.m_BeforeCollapseDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes a single add_BeforeCollapse for an equal delegate. Helpers for every other event
        /// kind stay advised, whatever their position in the list.
        /// </summary>
        public void remove_BeforeCollapse(_IExFolderViewEvents_BeforeCollapseEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_BeforeCollapseDelegate != null) 
                                        && eventSinkHelper.m_BeforeCollapseDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: list [BeforeCollapse] gives helpersCount 1, so after
                                // RemoveAt the list is empty and the connection point is released.
                                // With [Click, BeforeCollapse] the count is 2, and the Click sink
                                // stays advised on the same connection point.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for AfterCollapse
        ///</summary>
        public void add_AfterCollapse(_IExFolderViewEvents_AfterCollapseEventHandler value) {
            // add_AfterCollapse makes one more advise on the shared connection point; all event
            // kinds share that single connection point, while each helper has its own cookie.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The other delegate fields on this helper are left unset by this method, so only
                // remove_AfterCollapse can match it.
                eventSinkHelper.m_AfterCollapseDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Finds and unadvises one AfterCollapse subscription equal to value. Calling it again
        /// after a successful removal finds nothing, unless the delegate was added more than once.
        /// </summary>
        public void remove_AfterCollapse(_IExFolderViewEvents_AfterCollapseEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterCollapseDelegate != null) 
                                        && eventSinkHelper.m_AfterCollapseDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // The count from before RemoveAt decides the release. A value of 1
                                // means the list just became empty, so the COM reference is let go
                                // and both fields are reset for a later Init.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for MouseDown
        ///</summary>
        public void add_MouseDown(_IExFolderViewEvents_MouseDownEventHandler value) {
            // add_MouseDown: if m_ConnectionPoint is null, Init first fetches it from the
            // container given to the constructor; a new advised helper then carries the delegate.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // m_MouseDownDelegate holds the caller's handler; remove_MouseDown matches on it
                // later.
                eventSinkHelper.m_MouseDownDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest MouseDown subscription whose delegate equals value. Because the
        /// loop breaks after the first match, later duplicates need their own calls.
        /// </summary>
        public void remove_MouseDown(_IExFolderViewEvents_MouseDownEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Entries whose MouseDown field is null belong to other event kinds
                            // and are passed over without being touched.
                            if (((eventSinkHelper.m_MouseDownDelegate != null) 
                                        && eventSinkHelper.m_MouseDownDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Only when this was the last remaining helper is the connection
                                // point released and set to null, together with the list.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for MouseUp
        ///</summary>
        public void add_MouseUp(_IExFolderViewEvents_MouseUpEventHandler value) {
            // add_MouseUp: same order of steps, ending with the helper appended only once Advise
            // has returned a cookie.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // MouseUp is the single delegate kind carried by this helper.
                eventSinkHelper.m_MouseUpDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one MouseUp subscription equal to value. Other subscriptions, including other
        /// MouseUp handlers that are not equal to value, stay advised.
        /// </summary>
        public void remove_MouseUp(_IExFolderViewEvents_MouseUpEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_MouseUpDelegate != null) 
                                        && eventSinkHelper.m_MouseUpDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // When helpersCount is 1, the list just became empty. Releasing
                                // here and nulling both fields makes the next add_ start from
                                // Init.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for MouseMove
        ///</summary>
        public void add_MouseMove(_IExFolderViewEvents_MouseMoveEventHandler value) {
            // add_MouseMove adds one advised helper per call; adding the same handler three times
            // gives three helpers and three cookies.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only this field is set; remove_MouseMove uses it to find the helper.
                eventSinkHelper.m_MouseMoveDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Each call removes at most one MouseMove subscription. Example: after three adds of one
        /// handler, three calls remove them in list order, and only the call that empties the whole
        /// list releases the connection point.
        /// </summary>
        public void remove_MouseMove(_IExFolderViewEvents_MouseMoveEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_MouseMoveDelegate != null) 
                                        && eventSinkHelper.m_MouseMoveDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Uses the size from before RemoveAt, so the connection point is
                                // released only after the last helper of any kind has been
                                // unadvised.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for BeforeExpand
        ///</summary>
        public void add_BeforeExpand(_IExFolderViewEvents_BeforeExpandEventHandler value) {
            // add_BeforeExpand: the lazy Init runs inside the lock, so two threads adding at once
            // cannot both look up a connection point.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // This helper is recognized later through m_BeforeExpandDelegate alone.
                eventSinkHelper.m_BeforeExpandDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one BeforeExpand subscription equal to value, searching from the front of the
        /// list.
        /// </summary>
        public void remove_BeforeExpand(_IExFolderViewEvents_BeforeExpandEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_BeforeExpandDelegate != null) 
                                        && eventSinkHelper.m_BeforeExpandDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: list [BeforeExpand, AfterExpand] removing BeforeExpand
                                // sees 2 and keeps the connection point for the AfterExpand sink
                                // still advised on it.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for AfterExpand
        ///</summary>
        public void add_AfterExpand(_IExFolderViewEvents_AfterExpandEventHandler value) {
            // add_AfterExpand: Init if needed, then Advise; the helper joins the list only after
            // it holds both its cookie and its delegate.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Stored so that remove_AfterExpand can compare against it with Equals.
                eventSinkHelper.m_AfterExpandDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes one add_AfterExpand; a value that matches no helper changes nothing and raises
        /// nothing.
        /// </summary>
        public void remove_AfterExpand(_IExFolderViewEvents_AfterExpandEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterExpandDelegate != null) 
                                        && eventSinkHelper.m_AfterExpandDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // When this was the only helper, the connection point is released
                                // and reset to null so that no stale reference is kept.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for BeforeSelChanged
        ///</summary>
        public void add_BeforeSelChanged(_IExFolderViewEvents_BeforeSelChangedEventHandler value) {
            // add_BeforeSelChanged takes the shared instance lock, so it waits for any add_ or
            // remove_ in progress on another thread.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // BeforeSelChanged is the only delegate on this helper; the other remove_ methods
                // skip it.
                eventSinkHelper.m_BeforeSelChangedDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first BeforeSelChanged subscription equal to value, using the cookie
        /// recorded when it was added.
        /// </summary>
        public void remove_BeforeSelChanged(_IExFolderViewEvents_BeforeSelChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_BeforeSelChangedDelegate != null) 
                                        && eventSinkHelper.m_BeforeSelChangedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // A count of 1 before RemoveAt means the list is now empty. The
                                // connection point is released and both fields are cleared, so the
                                // next add_ rebuilds them.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for AfterSelChanged
        ///</summary>
        public void add_AfterSelChanged(_IExFolderViewEvents_AfterSelChangedEventHandler value) {
            // add_AfterSelChanged: one Advise per call, with the cookie kept on the helper so that
            // exactly this connection can be cut later.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // remove_AfterSelChanged matches on this field and ignores helpers of other kinds.
                eventSinkHelper.m_AfterSelChangedDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unadvises one AfterSelChanged subscription equal to value. If no helper matches, the
        /// loop runs through every entry and exits with nothing changed.
        /// </summary>
        public void remove_AfterSelChanged(_IExFolderViewEvents_AfterSelChangedEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterSelChangedDelegate != null) 
                                        && eventSinkHelper.m_AfterSelChangedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Releases the connection point only when the removed helper was
                                // the single entry left.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for DblClick
        ///</summary>
        public void add_DblClick(_IExFolderViewEvents_DblClickEventHandler value) {
            // add_DblClick: same steps as the other add_ methods; the lock is taken before the
            // null test, so the test and Init run as one step.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The handler is kept in m_DblClickDelegate, the field remove_DblClick compares.
                eventSinkHelper.m_DblClickDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one DblClick subscription equal to value. Example: with [Click, DblClick] and a
        /// DblClick match at index 1, index 0 is skipped because its DblClick field is null.
        /// </summary>
        public void remove_DblClick(_IExFolderViewEvents_DblClickEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_DblClickDelegate != null) 
                                        && eventSinkHelper.m_DblClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // helpersCount was 2 in that example, so the connection point
                                // stays held for the Click helper.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for BeforeShellMenuCommand
        ///</summary>
        public void add_BeforeShellMenuCommand(_IExFolderViewEvents_BeforeShellMenuCommandEventHandler value) {
            // add_BeforeShellMenuCommand advises a new helper; if Advise throws, no list entry is
            // made and the lock is released.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only the BeforeShellMenuCommand field is filled in on this helper.
                eventSinkHelper.m_BeforeShellMenuCommandDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first BeforeShellMenuCommand subscription equal to value; nothing happens if
        /// the list is null or holds no match.
        /// </summary>
        public void remove_BeforeShellMenuCommand(_IExFolderViewEvents_BeforeShellMenuCommandEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_BeforeShellMenuCommandDelegate != null) 
                                        && eventSinkHelper.m_BeforeShellMenuCommandDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Tests the size from before the removal; 1 means the list just
                                // emptied, so the COM reference is released.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for AfterShellMenuCommand
        ///</summary>
        public void add_AfterShellMenuCommand(_IExFolderViewEvents_AfterShellMenuCommandEventHandler value) {
            // add_AfterShellMenuCommand: Init on first use or after a full unsubscribe, then one
            // advised helper for this delegate.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The helper keeps this delegate so that the matching remove_ call can find it by
                // equality.
                eventSinkHelper.m_AfterShellMenuCommandDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes one add_AfterShellMenuCommand. Other event kinds are unaffected even if they hold
        /// the same target object.
        /// </summary>
        public void remove_AfterShellMenuCommand(_IExFolderViewEvents_AfterShellMenuCommandEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterShellMenuCommandDelegate != null) 
                                        && eventSinkHelper.m_AfterShellMenuCommandDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: if only this one subscription remains, helpersCount is
                                // 1, so the connection point is released and the list dropped.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for FolderUpdate
        ///</summary>
        public void add_FolderUpdate(_IExFolderViewEvents_FolderUpdateEventHandler value) {
            // add_FolderUpdate: the same lazy Init and Advise steps. Each add records a separate
            // cookie, even for a delegate already present.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // FolderUpdate is the event kind this helper stands for.
                eventSinkHelper.m_FolderUpdateDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one FolderUpdate subscription equal to value, scanning from index 0 and stopping
        /// at the first match.
        /// </summary>
        public void remove_FolderUpdate(_IExFolderViewEvents_FolderUpdateEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_FolderUpdateDelegate != null) 
                                        && eventSinkHelper.m_FolderUpdateDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // The connection point and list are cleared together, keeping the
                                // rule that both are null or both are set outside the lock.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for DropFiles
        ///</summary>
        public void add_DropFiles(_IExFolderViewEvents_DropFilesEventHandler value) {
            // add_DropFiles: one new helper per call, advised before it is stored.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // remove_DropFiles finds this helper by this field alone.
                eventSinkHelper.m_DropFilesDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unadvises one DropFiles subscription equal to value. The remaining helpers keep their
        /// original order.
        /// </summary>
        public void remove_DropFiles(_IExFolderViewEvents_DropFilesEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_DropFilesDelegate != null) 
                                        && eventSinkHelper.m_DropFilesDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // The release happens only for the last helper of any kind;
                                // otherwise the shared connection point must stay held for the
                                // helpers still advised.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for DropQueryEffect
        ///</summary>
        public void add_DropQueryEffect(_IExFolderViewEvents_DropQueryEffectEventHandler value) {
            // add_DropQueryEffect: Init when no connection point is held, then Advise and store
            // the cookie before the list append.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // DropQueryEffect is the only delegate carried by this helper.
                eventSinkHelper.m_DropQueryEffectDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first DropQueryEffect subscription equal to value; duplicates remain until
        /// their own remove_ calls.
        /// </summary>
        public void remove_DropQueryEffect(_IExFolderViewEvents_DropQueryEffectEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_DropQueryEffectDelegate != null) 
                                        && eventSinkHelper.m_DropQueryEffectDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // A pre-removal count of 1 means the list is now empty, so the COM
                                // connection point is released and set to null.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for IncludeFolder
        ///</summary>
        public void add_IncludeFolder(_IExFolderViewEvents_IncludeFolderEventHandler value) {
            // add_IncludeFolder follows the same lock, Init, Advise and append order as every
            // other add_ method in this class.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Stored so that remove_IncludeFolder can match this helper by delegate equality.
                eventSinkHelper.m_IncludeFolderDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one IncludeFolder subscription equal to value; a call with nothing subscribed
        /// returns at the null check.
        /// </summary>
        public void remove_IncludeFolder(_IExFolderViewEvents_IncludeFolderEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_IncludeFolderDelegate != null) 
                                        && eventSinkHelper.m_IncludeFolderDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Example: with [IncludeFolder, AfterCheck], removing
                                // IncludeFolder sees 2 and keeps the connection point; a later
                                // remove_AfterCheck sees 1 and releases it.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for AfterCheck
        ///</summary>
        public void add_AfterCheck(_IExFolderViewEvents_AfterCheckEventHandler value) {
            // add_AfterCheck: one Advise per call. The helper is appended at the end of the list,
            // so the removal search from the front finds older subscriptions first.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // AfterCheck is the only delegate kind set on this helper.
                eventSinkHelper.m_AfterCheckDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes one add_AfterCheck for an equal delegate, leaving all other helpers advised.
        /// </summary>
        public void remove_AfterCheck(_IExFolderViewEvents_AfterCheckEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_AfterCheckDelegate != null) 
                                        && eventSinkHelper.m_AfterCheckDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // Releases the connection point only when the list has just been
                                // emptied by this removal.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        ///Event automation provider implementation for QueryContextMenu
        ///</summary>
        public void add_QueryContextMenu(_IExFolderViewEvents_QueryContextMenuEventHandler value) {
            // add_QueryContextMenu: Init if needed, then Advise; the cookie and delegate are
            // stored on the helper before it is appended.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IExFolderViewEvents_SinkHelper eventSinkHelper = new _IExFolderViewEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The helper is later matched through m_QueryContextMenuDelegate.
                eventSinkHelper.m_QueryContextMenuDelegate = value;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first QueryContextMenu subscription equal to value; no match leaves
        /// everything unchanged.
        /// </summary>
        public void remove_QueryContextMenu(_IExFolderViewEvents_QueryContextMenuEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helpersCount = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < helpersCount)) {
                        do {
                            _IExFolderViewEvents_SinkHelper eventSinkHelper = ((_IExFolderViewEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_QueryContextMenuDelegate != null) 
                                        && eventSinkHelper.m_QueryContextMenuDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // A count of 1 taken before RemoveAt means this was the last
                                // helper; the COM reference is released and both fields are reset
                                // for a later Init.
                                if ((helpersCount == 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < helpersCount));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Only stores the container; no connection point is requested until the first add_ call.
        /// The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _IExFolderViewEvents_EventProvider(object container) : 
                base() {
            // The only assignment of m_ConnectionPointContainer; Init relies on it being set here.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        /// <summary>
        ///Called to release resources
        ///</summary>
        ///<remarks>
        ///IDisposable Implementation
        ///</remarks>
        public void Dispose() {
            // Runs the finalization logic directly, then suppresses the later finalizer call so
            // that it does not run a second time.
            this.Finalize();
            // Removes this object from the finalization queue because its cleanup has already run.
            System.GC.SuppressFinalize(this);
        }
    }
}
