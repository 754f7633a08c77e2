/*
 * Mirrors _IExFolderViewEvents.QueryContextMenu; Items and Separator are BSTRs by reference, so
 * replacements a handler assigns return to the caller.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_QueryContextMenuEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, [MarshalAs(UnmanagedType.BStr)] ref string Items, [MarshalAs(UnmanagedType.BStr)] ref string Separator);
}
#pragma warning restore CS1591
