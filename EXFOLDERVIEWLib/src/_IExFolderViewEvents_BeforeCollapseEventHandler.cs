/*
 * Mirrors _IExFolderViewEvents.BeforeCollapse; Cancel is by reference, so the handler's assignment
 * reaches the caller.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_BeforeCollapseEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder, ref bool Cancel);
}
#pragma warning restore CS1591
