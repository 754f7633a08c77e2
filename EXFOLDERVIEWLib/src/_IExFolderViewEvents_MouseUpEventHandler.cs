/*
 * Mirrors _IExFolderViewEvents.MouseUp; X and Y carry OLE pixel-coordinate aliases but marshal as
 * plain 32-bit integers.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
}
#pragma warning restore CS1591
