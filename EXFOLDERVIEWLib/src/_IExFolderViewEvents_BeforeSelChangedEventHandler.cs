/*
 * Mirrors _IExFolderViewEvents.BeforeSelChanged with old and new folders; Cancel is written back
 * through its reference.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_BeforeSelChangedEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder OldFolder, [MarshalAs(UnmanagedType.Interface)] ExShellFolder NewFolder, ref bool Cancel);
}
#pragma warning restore CS1591
