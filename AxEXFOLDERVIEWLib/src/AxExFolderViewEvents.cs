/*
 * Turns each call the control makes on its event interface into a .NET event of the owning
 * AxExFolderView. AxExFolderViewEventMulticaster receives the call and packs the parameters into a
 * new argument object. It hands that object, with the parent as sender, to the parent's matching
 * RaiseOn method, then writes any by-reference parameter back from the same object. The only state
 * is the parent reference fixed at construction, and each argument object lives for one call.
 * Calls without parameters pass EventArgs.Empty instead of a new object, and by-value parameters
 * are copied in but never read back.
 */
namespace AxEXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;

    // Event arguments and handlers of AxExFolderView's events, and the sink that raises them.
    // Each argument object carries the event's parameters as fields; a by-reference parameter
    // goes back to the control with whatever value the handlers left in its field.

    public class _IExFolderViewEvents_KeyDownEvent
    {
        /// <summary>
        /// Read back into the control's by-reference keyCode once the raise call returns, so the
        /// value a handler leaves here is what the control receives.
        /// </summary>
        public short keyCode;
        /// <summary>
        /// Passed by value in KeyDown, so a handler's change to this field is not sent back.
        /// </summary>
        public short shift;

        public _IExFolderViewEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public class _IExFolderViewEvents_KeyUpEvent
    {
        /// <summary>
        /// Sent back to the control after KeyUp is raised, the same way as KeyDown's keyCode.
        /// </summary>
        public short keyCode;
        /// <summary>
        /// Like KeyDown's shift, only a copy; changes stay in this object.
        /// </summary>
        public short shift;

        public _IExFolderViewEvents_KeyUpEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public class _IExFolderViewEvents_KeyPressEvent
    {
        /// <summary>
        /// The only KeyPress parameter and the only one read back: it starts as the control's
        /// value, and the control gets whatever is here after the raise call.
        /// </summary>
        public short keyAscii;

        public _IExFolderViewEvents_KeyPressEvent(short keyAscii)
        {
            this.keyAscii = keyAscii;
        }
    }

    public class _IExFolderViewEvents_BeforeCollapseEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder selFolder;
        /// <summary>
        /// Starts as the value the control passed in, so a handler sees it before deciding; the
        /// value left here after the raise call is returned through the control's by-reference
        /// cancel.
        /// </summary>
        public bool cancel;

        public _IExFolderViewEvents_BeforeCollapseEvent(EXFOLDERVIEWLib.ExShellFolder selFolder, bool cancel)
        {
            this.selFolder = selFolder;
            this.cancel = cancel;
        }
    }

    public class _IExFolderViewEvents_AfterCollapseEvent
    {
        /// <summary>
        /// No field here goes back to the control, since AfterCollapse takes its folder by value.
        /// </summary>
        public EXFOLDERVIEWLib.ExShellFolder selFolder;

        public _IExFolderViewEvents_AfterCollapseEvent(EXFOLDERVIEWLib.ExShellFolder selFolder)
        {
            this.selFolder = selFolder;
        }
    }

    public class _IExFolderViewEvents_MouseDownEvent
    {
        /// <summary>
        /// None of the four mouse fields is read back after raising, so MouseDown, MouseUp and
        /// MouseMove handlers can only read them.
        /// </summary>
        public short button;
        public short shift;
        /// <summary>
        /// x and y are ints while button and shift are shorts, matching the sink method's parameter
        /// types.
        /// </summary>
        public int x;
        public int y;

        public _IExFolderViewEvents_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class _IExFolderViewEvents_MouseUpEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public _IExFolderViewEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class _IExFolderViewEvents_MouseMoveEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public _IExFolderViewEvents_MouseMoveEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class _IExFolderViewEvents_BeforeExpandEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder selFolder;
        /// <summary>
        /// Returned to the control through BeforeExpand's by-reference cancel, as for
        /// BeforeCollapse.
        /// </summary>
        public bool cancel;

        public _IExFolderViewEvents_BeforeExpandEvent(EXFOLDERVIEWLib.ExShellFolder selFolder, bool cancel)
        {
            this.selFolder = selFolder;
            this.cancel = cancel;
        }
    }

    public class _IExFolderViewEvents_AfterExpandEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder selFolder;

        public _IExFolderViewEvents_AfterExpandEvent(EXFOLDERVIEWLib.ExShellFolder selFolder)
        {
            this.selFolder = selFolder;
        }
    }

    public class _IExFolderViewEvents_BeforeSelChangedEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder oldFolder;
        public EXFOLDERVIEWLib.ExShellFolder newFolder;
        /// <summary>
        /// The only field of BeforeSelChanged that is read back; oldFolder and newFolder go one
        /// way.
        /// </summary>
        public bool cancel;

        public _IExFolderViewEvents_BeforeSelChangedEvent(EXFOLDERVIEWLib.ExShellFolder oldFolder, EXFOLDERVIEWLib.ExShellFolder newFolder, bool cancel)
        {
            this.oldFolder = oldFolder;
            this.newFolder = newFolder;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// Both folders are input only; nothing is read back after AfterSelChanged is raised.
    /// </summary>
    public class _IExFolderViewEvents_AfterSelChangedEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder oldFolder;
        public EXFOLDERVIEWLib.ExShellFolder newFolder;

        public _IExFolderViewEvents_AfterSelChangedEvent(EXFOLDERVIEWLib.ExShellFolder oldFolder, EXFOLDERVIEWLib.ExShellFolder newFolder)
        {
            this.oldFolder = oldFolder;
            this.newFolder = newFolder;
        }
    }

    public class _IExFolderViewEvents_BeforeShellMenuCommandEvent
    {
        public string command;
        public int iD;
        /// <summary>
        /// Read back after raising; command and iD are by value and serve handlers only as inputs.
        /// </summary>
        public bool cancel;

        public _IExFolderViewEvents_BeforeShellMenuCommandEvent(string command, int iD, bool cancel)
        {
            this.command = command;
            this.iD = iD;
            this.cancel = cancel;
        }
    }

    public class _IExFolderViewEvents_DropFilesEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder folder;
        /// <summary>
        /// By value in DropFiles, so unlike DropQueryEffect's effect, a change here is not
        /// returned.
        /// </summary>
        public int effect;

        public _IExFolderViewEvents_DropFilesEvent(EXFOLDERVIEWLib.ExShellFolder folder, int effect)
        {
            this.folder = folder;
            this.effect = effect;
        }
    }

    public class _IExFolderViewEvents_DropQueryEffectEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder folder;
        /// <summary>
        /// keyState is input only; effect, below, is by reference and is read back after the raise
        /// call.
        /// </summary>
        public int keyState;
        public int effect;

        public _IExFolderViewEvents_DropQueryEffectEvent(EXFOLDERVIEWLib.ExShellFolder folder, int keyState, int effect)
        {
            this.folder = folder;
            this.keyState = keyState;
            this.effect = effect;
        }
    }

    public class _IExFolderViewEvents_IncludeFolderEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder folder;
        /// <summary>
        /// Copied back into the control's by-reference include after the raise call.
        /// </summary>
        public bool include;

        public _IExFolderViewEvents_IncludeFolderEvent(EXFOLDERVIEWLib.ExShellFolder folder, bool include)
        {
            this.folder = folder;
            this.include = include;
        }
    }

    public class _IExFolderViewEvents_AfterCheckEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder folder;

        public _IExFolderViewEvents_AfterCheckEvent(EXFOLDERVIEWLib.ExShellFolder folder)
        {
            this.folder = folder;
        }
    }

    public class _IExFolderViewEvents_QueryContextMenuEvent
    {
        public EXFOLDERVIEWLib.ExShellFolder folder;
        public string items;
        public string separator;

        public _IExFolderViewEvents_QueryContextMenuEvent(EXFOLDERVIEWLib.ExShellFolder folder, string items, string separator)
        {
            this.folder = folder;
            this.items = items;
            this.separator = separator;
        }
    }

    /// <summary>
    /// Every handler receives the AxExFolderView as sender, since the multicaster passes its parent
    /// in that place, along with the argument object the multicaster reads back from.
    /// </summary>
    public delegate void _IExFolderViewEvents_KeyDownEventHandler(object sender, _IExFolderViewEvents_KeyDownEvent e);
    public delegate void _IExFolderViewEvents_KeyUpEventHandler(object sender, _IExFolderViewEvents_KeyUpEvent e);
    public delegate void _IExFolderViewEvents_KeyPressEventHandler(object sender, _IExFolderViewEvents_KeyPressEvent e);
    public delegate void _IExFolderViewEvents_BeforeCollapseEventHandler(object sender, _IExFolderViewEvents_BeforeCollapseEvent e);
    public delegate void _IExFolderViewEvents_AfterCollapseEventHandler(object sender, _IExFolderViewEvents_AfterCollapseEvent e);
    public delegate void _IExFolderViewEvents_MouseDownEventHandler(object sender, _IExFolderViewEvents_MouseDownEvent e);
    public delegate void _IExFolderViewEvents_MouseUpEventHandler(object sender, _IExFolderViewEvents_MouseUpEvent e);
    public delegate void _IExFolderViewEvents_MouseMoveEventHandler(object sender, _IExFolderViewEvents_MouseMoveEvent e);
    public delegate void _IExFolderViewEvents_BeforeExpandEventHandler(object sender, _IExFolderViewEvents_BeforeExpandEvent e);
    public delegate void _IExFolderViewEvents_AfterExpandEventHandler(object sender, _IExFolderViewEvents_AfterExpandEvent e);
    public delegate void _IExFolderViewEvents_BeforeSelChangedEventHandler(object sender, _IExFolderViewEvents_BeforeSelChangedEvent e);
    public delegate void _IExFolderViewEvents_AfterSelChangedEventHandler(object sender, _IExFolderViewEvents_AfterSelChangedEvent e);
    public delegate void _IExFolderViewEvents_BeforeShellMenuCommandEventHandler(object sender, _IExFolderViewEvents_BeforeShellMenuCommandEvent e);
    public delegate void _IExFolderViewEvents_DropFilesEventHandler(object sender, _IExFolderViewEvents_DropFilesEvent e);
    public delegate void _IExFolderViewEvents_DropQueryEffectEventHandler(object sender, _IExFolderViewEvents_DropQueryEffectEvent e);
    public delegate void _IExFolderViewEvents_IncludeFolderEventHandler(object sender, _IExFolderViewEvents_IncludeFolderEvent e);
    public delegate void _IExFolderViewEvents_AfterCheckEventHandler(object sender, _IExFolderViewEvents_AfterCheckEvent e);
    public delegate void _IExFolderViewEvents_QueryContextMenuEventHandler(object sender, _IExFolderViewEvents_QueryContextMenuEvent e);

    /// <summary>
    /// The event sink that CreateSink connects to the control: each call from the control is
    /// raised as the matching event of the AxExFolderView that owns this sink.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxExFolderViewEventMulticaster : EXFOLDERVIEWLib._IExFolderViewEvents
    {
        /// <summary>
        /// Set only by the constructor; every sink method calls through it, so a null parent makes
        /// the first event throw NullReferenceException.
        /// </summary>
        private AxExFolderView parent;

        public AxExFolderViewEventMulticaster(AxExFolderView parent)
        {
            this.parent = parent;
        }

        public virtual void KeyDown(ref short keyCode, short shift)
        {
            _IExFolderViewEvents_KeyDownEvent e = new _IExFolderViewEvents_KeyDownEvent(keyCode, shift);
            this.parent.RaiseOnKeyDownEvent(this.parent, e);
            // Runs after RaiseOnKeyDownEvent returns, so it picks up the value handlers left; if
            // the raise call throws, this line is skipped and the control's keyCode keeps its
            // incoming value.
            keyCode = e.keyCode;
        }

        public virtual void KeyUp(ref short keyCode, short shift)
        {
            _IExFolderViewEvents_KeyUpEvent e = new _IExFolderViewEvents_KeyUpEvent(keyCode, shift);
            this.parent.RaiseOnKeyUpEvent(this.parent, e);
            keyCode = e.keyCode;
        }

        public virtual void KeyPress(ref short keyAscii)
        {
            _IExFolderViewEvents_KeyPressEvent e = new _IExFolderViewEvents_KeyPressEvent(keyAscii);
            this.parent.RaiseOnKeyPressEvent(this.parent, e);
            keyAscii = e.keyAscii;
        }

        /// <summary>
        /// Click carries no parameters, so no argument object is made and the shared
        /// EventArgs.Empty is passed.
        /// </summary>
        public virtual void Click()
        {
            this.parent.RaiseOnClickEvent(this.parent, System.EventArgs.Empty);
        }

        public virtual void BeforeCollapse(EXFOLDERVIEWLib.ExShellFolder selFolder, ref bool cancel)
        {
            // The argument object starts with the control's cancel, so a handler can clear it as
            // well as set it.
            _IExFolderViewEvents_BeforeCollapseEvent e = new _IExFolderViewEvents_BeforeCollapseEvent(selFolder, cancel);
            this.parent.RaiseOnBeforeCollapse(this.parent, e);
            cancel = e.cancel;
        }

        /// <summary>
        /// After events have no by-reference parameters, so nothing is read from the argument
        /// object after raising.
        /// </summary>
        public virtual void AfterCollapse(EXFOLDERVIEWLib.ExShellFolder selFolder)
        {
            _IExFolderViewEvents_AfterCollapseEvent e = new _IExFolderViewEvents_AfterCollapseEvent(selFolder);
            this.parent.RaiseOnAfterCollapse(this.parent, e);
        }

        /// <summary>
        /// Mouse calls build a new argument object each time, MouseMove included.
        /// </summary>
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            _IExFolderViewEvents_MouseDownEvent e = new _IExFolderViewEvents_MouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnMouseDownEvent(this.parent, e);
        }

        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            _IExFolderViewEvents_MouseUpEvent e = new _IExFolderViewEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, e);
        }

        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            _IExFolderViewEvents_MouseMoveEvent e = new _IExFolderViewEvents_MouseMoveEvent(button, shift, x, y);
            this.parent.RaiseOnMouseMoveEvent(this.parent, e);
        }

        public virtual void BeforeExpand(EXFOLDERVIEWLib.ExShellFolder selFolder, ref bool cancel)
        {
            _IExFolderViewEvents_BeforeExpandEvent e = new _IExFolderViewEvents_BeforeExpandEvent(selFolder, cancel);
            this.parent.RaiseOnBeforeExpand(this.parent, e);
            cancel = e.cancel;
        }

        public virtual void AfterExpand(EXFOLDERVIEWLib.ExShellFolder selFolder)
        {
            _IExFolderViewEvents_AfterExpandEvent e = new _IExFolderViewEvents_AfterExpandEvent(selFolder);
            this.parent.RaiseOnAfterExpand(this.parent, e);
        }

        /// <summary>
        /// Both folders are passed in; only cancel returns to the control.
        /// </summary>
        public virtual void BeforeSelChanged(EXFOLDERVIEWLib.ExShellFolder oldFolder, EXFOLDERVIEWLib.ExShellFolder newFolder, ref bool cancel)
        {
            _IExFolderViewEvents_BeforeSelChangedEvent e = new _IExFolderViewEvents_BeforeSelChangedEvent(oldFolder, newFolder, cancel);
            this.parent.RaiseOnBeforeSelChanged(this.parent, e);
            cancel = e.cancel;
        }

        public virtual void AfterSelChanged(EXFOLDERVIEWLib.ExShellFolder oldFolder, EXFOLDERVIEWLib.ExShellFolder newFolder)
        {
            _IExFolderViewEvents_AfterSelChangedEvent e = new _IExFolderViewEvents_AfterSelChangedEvent(oldFolder, newFolder);
            this.parent.RaiseOnAfterSelChanged(this.parent, e);
        }

        /// <summary>
        /// DblClick, AfterShellMenuCommand and FolderUpdate, like Click, pass EventArgs.Empty.
        /// </summary>
        public virtual void DblClick()
        {
            this.parent.RaiseOnDblClick(this.parent, System.EventArgs.Empty);
        }

        /// <summary>
        /// command and iD are copied in only; cancel travels both ways.
        /// </summary>
        public virtual void BeforeShellMenuCommand(string command, int iD, ref bool cancel)
        {
            _IExFolderViewEvents_BeforeShellMenuCommandEvent e = new _IExFolderViewEvents_BeforeShellMenuCommandEvent(command, iD, cancel);
            this.parent.RaiseOnBeforeShellMenuCommand(this.parent, e);
            cancel = e.cancel;
        }

        public virtual void AfterShellMenuCommand()
        {
            this.parent.RaiseOnAfterShellMenuCommand(this.parent, System.EventArgs.Empty);
        }

        public virtual void FolderUpdate()
        {
            this.parent.RaiseOnFolderUpdate(this.parent, System.EventArgs.Empty);
        }

        /// <summary>
        /// effect is by value here, so nothing returns from this call.
        /// </summary>
        public virtual void DropFiles(EXFOLDERVIEWLib.ExShellFolder folder, int effect)
        {
            _IExFolderViewEvents_DropFilesEvent e = new _IExFolderViewEvents_DropFilesEvent(folder, effect);
            this.parent.RaiseOnDropFiles(this.parent, e);
        }

        /// <summary>
        /// keyState is copied in only; effect enters with the control's value and leaves with
        /// whatever the handlers left.
        /// </summary>
        public virtual void DropQueryEffect(EXFOLDERVIEWLib.ExShellFolder folder, int keyState, ref int effect)
        {
            _IExFolderViewEvents_DropQueryEffectEvent e = new _IExFolderViewEvents_DropQueryEffectEvent(folder, keyState, effect);
            this.parent.RaiseOnDropQueryEffect(this.parent, e);
            effect = e.effect;
        }

        /// <summary>
        /// The control's include value goes in first, so a handler that leaves the field alone
        /// returns it unchanged.
        /// </summary>
        public virtual void IncludeFolder(EXFOLDERVIEWLib.ExShellFolder folder, ref bool include)
        {
            _IExFolderViewEvents_IncludeFolderEvent e = new _IExFolderViewEvents_IncludeFolderEvent(folder, include);
            this.parent.RaiseOnIncludeFolderEvent(this.parent, e);
            include = e.include;
        }

        public virtual void AfterCheck(EXFOLDERVIEWLib.ExShellFolder folder)
        {
            _IExFolderViewEvents_AfterCheckEvent e = new _IExFolderViewEvents_AfterCheckEvent(folder);
            this.parent.RaiseOnAfterCheck(this.parent, e);
        }

        /// <summary>
        /// Both strings are read back after raising, items and then separator, so a handler can
        /// change either or both.
        /// </summary>
        public virtual void QueryContextMenu(EXFOLDERVIEWLib.ExShellFolder folder, ref string items, ref string separator)
        {
            _IExFolderViewEvents_QueryContextMenuEvent e = new _IExFolderViewEvents_QueryContextMenuEvent(folder, items, separator);
            this.parent.RaiseOnQueryContextMenu(this.parent, e);
            items = e.items;
            separator = e.separator;
        }
    }
}
