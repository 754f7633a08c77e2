/*
 * Mirrors _IExFolderViewEvents.DropFiles; Effect arrives by value, so a handler cannot change it
 * here.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_DropFilesEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, int Effect);
}
#pragma warning restore CS1591
