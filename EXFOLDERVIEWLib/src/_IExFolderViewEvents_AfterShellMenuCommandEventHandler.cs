/*
 * Parameterless delegate matching _IExFolderViewEvents.AfterShellMenuCommand; hidden from COM by
 * ComVisible(false).
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_AfterShellMenuCommandEventHandler();
}
#pragma warning restore CS1591
