/*
 * Handler type for NewFolderOpened; it takes no arguments, matching the COM event.
 */
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ComVisible(false)]
    public delegate void _IExFolderComboEvents_NewFolderOpenedEventHandler();
}
