/*
 * Mirrors _IExFolderViewEvents.KeyPress; KeyAscii is by reference, so a handler may replace it.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_KeyPressEventHandler(ref short KeyAscii);
}
#pragma warning restore CS1591
