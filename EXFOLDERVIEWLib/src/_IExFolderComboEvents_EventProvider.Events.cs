using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace EXFOLDERVIEWLib
{
    internal sealed partial class _IExFolderComboEvents_EventProvider
    {
        /// <summary>
        /// Unadvises every sink still connected and releases the connection point. Nothing here
        /// may throw, since it also runs from Dispose while the control is going away.
        /// </summary>
        public void Finalize()
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IExFolderComboEvents_SinkHelper sink in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        // Each event of the interface goes to its add_ and remove_ methods.
        event _IExFolderComboEvents_NewFolderOpenedEventHandler _IExFolderComboEvents_Event.NewFolderOpened { add { add_NewFolderOpened(value); } remove { remove_NewFolderOpened(value); } }
    }
}
