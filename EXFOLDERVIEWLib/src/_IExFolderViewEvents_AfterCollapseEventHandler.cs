/*
 * Mirrors the parameters of _IExFolderViewEvents.AfterCollapse; ComVisible(false) hides it from
 * COM clients.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_AfterCollapseEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder);
}
#pragma warning restore CS1591
