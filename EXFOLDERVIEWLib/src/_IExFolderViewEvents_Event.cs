/*
 * Declares the control's 22 source events on a .NET interface, each typed by its handler delegate.
 * The event provider implements every one explicitly and forwards adding and removing to its add_
 * and remove_ methods. Each added handler there gets its own sink helper and its own Advise call
 * on the connection point.
 */
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// The events of _IExFolderViewEvents as .NET events. The runtime hooks them up through
    /// _IExFolderViewEvents_EventProvider, which it creates for a control object when its first handler is added.
    /// </summary>
    [ComEventInterface(typeof(_IExFolderViewEvents), typeof(_IExFolderViewEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IExFolderViewEvents_Event
    {
        event _IExFolderViewEvents_KeyDownEventHandler KeyDown;
        event _IExFolderViewEvents_KeyUpEventHandler KeyUp;
        event _IExFolderViewEvents_KeyPressEventHandler KeyPress;
        /// <summary>
        /// Click, DblClick, AfterShellMenuCommand and FolderUpdate match sink calls with no
        /// parameters, as the multicaster's methods of the same names show.
        /// </summary>
        event _IExFolderViewEvents_ClickEventHandler Click;
        event _IExFolderViewEvents_BeforeCollapseEventHandler BeforeCollapse;
        event _IExFolderViewEvents_AfterCollapseEventHandler AfterCollapse;
        event _IExFolderViewEvents_MouseDownEventHandler MouseDown;
        event _IExFolderViewEvents_MouseUpEventHandler MouseUp;
        event _IExFolderViewEvents_MouseMoveEventHandler MouseMove;
        event _IExFolderViewEvents_BeforeExpandEventHandler BeforeExpand;
        event _IExFolderViewEvents_AfterExpandEventHandler AfterExpand;
        event _IExFolderViewEvents_BeforeSelChangedEventHandler BeforeSelChanged;
        event _IExFolderViewEvents_AfterSelChangedEventHandler AfterSelChanged;
        event _IExFolderViewEvents_DblClickEventHandler DblClick;
        event _IExFolderViewEvents_BeforeShellMenuCommandEventHandler BeforeShellMenuCommand;
        event _IExFolderViewEvents_AfterShellMenuCommandEventHandler AfterShellMenuCommand;
        event _IExFolderViewEvents_FolderUpdateEventHandler FolderUpdate;
        event _IExFolderViewEvents_DropFilesEventHandler DropFiles;
        event _IExFolderViewEvents_DropQueryEffectEventHandler DropQueryEffect;
        event _IExFolderViewEvents_IncludeFolderEventHandler IncludeFolder;
        event _IExFolderViewEvents_AfterCheckEventHandler AfterCheck;
        /// <summary>
        /// QueryContextMenu is the only event here with two by-reference parameters on the sink
        /// side, items and separator.
        /// </summary>
        event _IExFolderViewEvents_QueryContextMenuEventHandler QueryContextMenu;
    }
}
