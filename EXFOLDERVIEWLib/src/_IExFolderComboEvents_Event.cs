using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// The events of _IExFolderComboEvents as .NET events. The runtime hooks them up through
    /// _IExFolderComboEvents_EventProvider, which it creates for a control object when its first handler is added.
    /// </summary>
    [ComEventInterface(typeof(_IExFolderComboEvents), typeof(_IExFolderComboEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IExFolderComboEvents_Event
    {
        event _IExFolderComboEvents_NewFolderOpenedEventHandler NewFolderOpened;
    }
}
