/*
 * COM sink object handed to Advise. It implements only the event interface, holds one .NET handler
 * plus the cookie needed to Unadvise, and forwards each NewFolderOpened call to that handler when
 * one is set.
 */
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _IExFolderComboEvents_SinkHelper : _IExFolderComboEvents
    {
        public _IExFolderComboEvents_NewFolderOpenedEventHandler m_NewFolderOpenedDelegate;

        public int m_dwCookie;

        public void NewFolderOpened()
        {
            if (m_NewFolderOpenedDelegate != null)
            {
                m_NewFolderOpenedDelegate();
            }
        }

        internal _IExFolderComboEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_NewFolderOpenedDelegate = null;
        }
    }
}
