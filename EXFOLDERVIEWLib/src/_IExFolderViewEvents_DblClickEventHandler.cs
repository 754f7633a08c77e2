/*
 * Parameterless delegate matching _IExFolderViewEvents.DblClick; ComVisible(false) keeps it out of
 * COM's view.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_DblClickEventHandler();
}
#pragma warning restore CS1591
