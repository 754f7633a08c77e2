/*
 * Mirrors _IExFolderViewEvents.IncludeFolder; the handler writes its answer for the folder into
 * Include by reference.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_IncludeFolderEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, ref bool Include);
}
#pragma warning restore CS1591
