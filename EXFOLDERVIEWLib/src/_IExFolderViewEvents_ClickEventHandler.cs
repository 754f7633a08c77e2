/*
 * Parameterless delegate matching _IExFolderViewEvents.Click; ComVisible(false) keeps it out of
 * COM's view.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_ClickEventHandler();
}
#pragma warning restore CS1591
