/*
 * Mirrors _IExFolderViewEvents.BeforeShellMenuCommand; the command text is a BSTR and Cancel
 * returns by reference.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void _IExFolderViewEvents_BeforeShellMenuCommandEventHandler([MarshalAs(UnmanagedType.BStr)] string Command, int ID, ref bool Cancel);
}
#pragma warning restore CS1591
