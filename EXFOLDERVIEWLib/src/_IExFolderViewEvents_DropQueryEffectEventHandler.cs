/*
 * Mirrors _IExFolderViewEvents.DropQueryEffect; Effect is by reference, so the handler's chosen
 * value returns to the caller.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_DropQueryEffectEventHandler([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, int KeyState, ref int Effect);
}
#pragma warning restore CS1591
