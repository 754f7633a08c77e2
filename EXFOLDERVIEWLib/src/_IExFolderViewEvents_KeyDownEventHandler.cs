/*
 * Mirrors _IExFolderViewEvents.KeyDown; KeyCode is by reference, Shift by value.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_KeyDownEventHandler(ref short KeyCode, short Shift);
}
#pragma warning restore CS1591
