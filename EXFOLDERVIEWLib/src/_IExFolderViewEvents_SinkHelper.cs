#pragma warning disable 1591

namespace EXFOLDERVIEWLib {
    
    
    /// <summary>
    /// FHidden hides this type when its type library is browsed. ClassInterfaceType.None stops a
    /// class interface from being generated, so COM callers reach the object only through the
    /// _IExFolderViewEvents interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _IExFolderViewEvents_SinkHelper : _IExFolderViewEvents {
        
        /// <summary>
        /// There is one public delegate field per event method. A null field means that event has
        /// no subscriber. Assigning a combined delegate calls every handler in its invocation list,
        /// in order.
        /// </summary>
        public _IExFolderViewEvents_KeyDownEventHandler m_KeyDownDelegate;
        
        public _IExFolderViewEvents_KeyUpEventHandler m_KeyUpDelegate;
        
        public _IExFolderViewEvents_KeyPressEventHandler m_KeyPressDelegate;
        
        public _IExFolderViewEvents_ClickEventHandler m_ClickDelegate;
        
        public _IExFolderViewEvents_BeforeCollapseEventHandler m_BeforeCollapseDelegate;
        
        public _IExFolderViewEvents_AfterCollapseEventHandler m_AfterCollapseDelegate;
        
        public _IExFolderViewEvents_MouseDownEventHandler m_MouseDownDelegate;
        
        public _IExFolderViewEvents_MouseUpEventHandler m_MouseUpDelegate;
        
        public _IExFolderViewEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public _IExFolderViewEvents_BeforeExpandEventHandler m_BeforeExpandDelegate;
        
        public _IExFolderViewEvents_AfterExpandEventHandler m_AfterExpandDelegate;
        
        public _IExFolderViewEvents_BeforeSelChangedEventHandler m_BeforeSelChangedDelegate;
        
        public _IExFolderViewEvents_AfterSelChangedEventHandler m_AfterSelChangedDelegate;
        
        public _IExFolderViewEvents_DblClickEventHandler m_DblClickDelegate;
        
        public _IExFolderViewEvents_BeforeShellMenuCommandEventHandler m_BeforeShellMenuCommandDelegate;
        
        public _IExFolderViewEvents_AfterShellMenuCommandEventHandler m_AfterShellMenuCommandDelegate;
        
        public _IExFolderViewEvents_FolderUpdateEventHandler m_FolderUpdateDelegate;
        
        public _IExFolderViewEvents_DropFilesEventHandler m_DropFilesDelegate;
        
        public _IExFolderViewEvents_DropQueryEffectEventHandler m_DropQueryEffectDelegate;
        
        public _IExFolderViewEvents_IncludeFolderEventHandler m_IncludeFolderDelegate;
        
        public _IExFolderViewEvents_AfterCheckEventHandler m_AfterCheckDelegate;
        
        public _IExFolderViewEvents_QueryContextMenuEventHandler m_QueryContextMenuDelegate;
        
        /// <summary>
        /// This integer is stored beside the handlers for the code that owns the helper. The
        /// constructor only sets it to zero, and no method here reads it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a helper. All
        /// fields start cleared, so every event is ignored until a delegate is assigned.
        /// </summary>
        internal _IExFolderViewEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_KeyDownDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_ClickDelegate = null;
            this.m_BeforeCollapseDelegate = null;
            this.m_AfterCollapseDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_BeforeExpandDelegate = null;
            this.m_AfterExpandDelegate = null;
            this.m_BeforeSelChangedDelegate = null;
            this.m_AfterSelChangedDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_BeforeShellMenuCommandDelegate = null;
            this.m_AfterShellMenuCommandDelegate = null;
            this.m_FolderUpdateDelegate = null;
            this.m_DropFilesDelegate = null;
            this.m_DropQueryEffectDelegate = null;
            this.m_IncludeFolderDelegate = null;
            this.m_AfterCheckDelegate = null;
            this.m_QueryContextMenuDelegate = null;
        }
        
        /// <summary>
        /// keyCode is passed by reference, so a handler's new value reaches the event's caller.
        /// With no handler, keyCode comes back unchanged.
        /// </summary>
        public void KeyDown(ref short keyCode, short shift) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref keyCode, shift);
            }
        }
        
        public void KeyUp(ref short keyCode, short shift) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref keyCode, shift);
            }
        }
        
        /// <summary>
        /// The ref argument is shared across a multicast delegate. If one handler sets keyAscii to
        /// 0 and a later handler reads it, the later handler sees 0, and the last write is what the
        /// caller gets.
        /// </summary>
        public void KeyPress(ref short keyAscii) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref keyAscii);
            }
        }
        
        /// <summary>
        /// Argument-less events such as Click simply invoke the handler when one is assigned.
        /// </summary>
        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }
        
        /// <summary>
        /// A handler can set cancel to true to report back to the caller. If no handler is
        /// assigned, cancel keeps whatever value the caller passed in.
        /// </summary>
        public void BeforeCollapse(ExShellFolder folder, ref bool cancel) {
            if ((this.m_BeforeCollapseDelegate != null)) {
                this.m_BeforeCollapseDelegate(folder, ref cancel);
            }
        }
        
        public void AfterCollapse(ExShellFolder folder) {
            if ((this.m_AfterCollapseDelegate != null)) {
                this.m_AfterCollapseDelegate(folder);
            }
        }
        
        /// <summary>
        /// The button, shift and x, y arguments are forwarded by value. Changes a handler makes to
        /// them are not seen by the caller.
        /// </summary>
        public void MouseDown(short button, short shift, int x, int y) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(button, shift, x, y);
            }
        }
        
        public void MouseUp(short button, short shift, int x, int y) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(button, shift, x, y);
            }
        }
        
        public void MouseMove(short button, short shift, int x, int y) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(button, shift, x, y);
            }
        }
        
        public void BeforeExpand(ExShellFolder folder, ref bool cancel) {
            if ((this.m_BeforeExpandDelegate != null)) {
                this.m_BeforeExpandDelegate(folder, ref cancel);
            }
        }
        
        public void AfterExpand(ExShellFolder folder) {
            if ((this.m_AfterExpandDelegate != null)) {
                this.m_AfterExpandDelegate(folder);
            }
        }
        
        /// <summary>
        /// Both folders are forwarded as received, and either may be null. Only cancel flows back
        /// to the caller.
        /// </summary>
        public void BeforeSelChanged(ExShellFolder oldFolder, ExShellFolder newFolder, ref bool cancel) {
            if ((this.m_BeforeSelChangedDelegate != null)) {
                this.m_BeforeSelChangedDelegate(oldFolder, newFolder, ref cancel);
            }
        }
        
        public void AfterSelChanged(ExShellFolder oldFolder, ExShellFolder newFolder) {
            if ((this.m_AfterSelChangedDelegate != null)) {
                this.m_AfterSelChangedDelegate(oldFolder, newFolder);
            }
        }
        
        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }
        
        /// <summary>
        /// verb and commandId go to the handler by value. cancel is the only value returned to the
        /// caller.
        /// </summary>
        public void BeforeShellMenuCommand(string verb, int commandId, ref bool cancel) {
            if ((this.m_BeforeShellMenuCommandDelegate != null)) {
                this.m_BeforeShellMenuCommandDelegate(verb, commandId, ref cancel);
            }
        }
        
        public void AfterShellMenuCommand() {
            if ((this.m_AfterShellMenuCommandDelegate != null)) {
                this.m_AfterShellMenuCommandDelegate();
            }
        }
        
        public void FolderUpdate() {
            if ((this.m_FolderUpdateDelegate != null)) {
                this.m_FolderUpdateDelegate();
            }
        }
        
        /// <summary>
        /// effect is passed by value here, unlike in DropQueryEffect, so the handler cannot change
        /// it for the caller.
        /// </summary>
        public void DropFiles(ExShellFolder folder, int effect) {
            if ((this.m_DropFilesDelegate != null)) {
                this.m_DropFilesDelegate(folder, effect);
            }
        }
        
        /// <summary>
        /// The handler receives keyState and may overwrite effect. The resulting effect value
        /// returns to the caller exactly as the handler left it, with no checks applied here.
        /// </summary>
        public void DropQueryEffect(ExShellFolder folder, int keyState, ref int effect) {
            if ((this.m_DropQueryEffectDelegate != null)) {
                this.m_DropQueryEffectDelegate(folder, keyState, ref effect);
            }
        }
        
        /// <summary>
        /// include is returned as the handler set it. With no handler, the caller's initial value
        /// stands.
        /// </summary>
        public void IncludeFolder(ExShellFolder folder, ref bool include) {
            if ((this.m_IncludeFolderDelegate != null)) {
                this.m_IncludeFolderDelegate(folder, ref include);
            }
        }
        
        public void AfterCheck(ExShellFolder folder) {
            if ((this.m_AfterCheckDelegate != null)) {
                this.m_AfterCheckDelegate(folder);
            }
        }
        
        /// <summary>
        /// Both strings are ref parameters, so a handler can replace items and separator, and the
        /// caller reads the new strings back. Nothing here checks them for null.
        /// </summary>
        public void QueryContextMenu(ExShellFolder folder, ref string items, ref string separator) {
            if ((this.m_QueryContextMenuDelegate != null)) {
                this.m_QueryContextMenuDelegate(folder, ref items, ref separator);
            }
        }
    }
}
#pragma warning restore 1591
