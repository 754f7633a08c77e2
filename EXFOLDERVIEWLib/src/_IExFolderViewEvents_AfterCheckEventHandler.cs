/*
 * Mirrors the parameters of _IExFolderViewEvents.AfterCheck; ComVisible(false) hides it from COM.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_AfterCheckEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder);
}
#pragma warning restore CS1591
