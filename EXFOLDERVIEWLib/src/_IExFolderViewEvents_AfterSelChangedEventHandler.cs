/*
 * Mirrors _IExFolderViewEvents.AfterSelChanged, carrying both the previous and the new folder;
 * ComVisible(false) hides it from COM.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_AfterSelChangedEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder OldFolder, [MarshalAs(UnmanagedType.Interface)] ExShellFolder NewFolder);
}
#pragma warning restore CS1591
