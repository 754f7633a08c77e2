/*
 * Mirrors the parameters of _IExFolderViewEvents.AfterExpand; ComVisible(false) hides it from COM
 * clients.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_AfterExpandEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder);
}
#pragma warning restore CS1591
