/*
 * Completes the event provider with teardown and with the interface wiring. The explicit event
 * implementations let code holding a _IExFolderViewEvents_Event reference attach and detach
 * handlers, each step ending in the provider's add_ or remove_ method for that event. Finalize
 * undoes what the add_ methods built: it unadvises each cookie still held and releases the
 * connection point, under the same monitor the add_ and remove_ methods use. Dispose calls it
 * directly, so it can run while handlers are still attached.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace EXFOLDERVIEWLib
{
    internal sealed partial class _IExFolderViewEvents_EventProvider
    {
        /// <summary>
        /// Unadvises every sink still connected and releases the connection point. Nothing here
        /// may throw, since it also runs from Dispose while the control is going away.
        /// </summary>
        public void Finalize()
        {
            // Taking the same lock as add_ and remove_ keeps a concurrent add or remove from
            // changing the helper list while it is walked.
            Monitor.Enter(this);
            try
            {
                // A null connection point means no handler was ever added or the last one was
                // removed, and then there is nothing to unadvise or release.
                if (m_ConnectionPoint != null)
                {
                    // The list holds one helper per handler still attached, each advised with its
                    // own cookie.
                    foreach (_IExFolderViewEvents_SinkHelper sink in m_aEventSinkHelpers)
                    {
                        // If an Unadvise throws, the empty catch below ends the loop, so the
                        // remaining cookies stay advised and this call does not release the
                        // connection point.
                        m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    }
                    // Runs once after all cookies are unadvised, dropping this wrapper's reference
                    // to the connection point.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // In finally, so the lock taken above is released on every path, including after a
                // swallowed exception.
                Monitor.Exit(this);
            }
        }

        // Each event of the interface goes to its add_ and remove_ methods.
        event _IExFolderViewEvents_KeyDownEventHandler _IExFolderViewEvents_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        /// <summary>
        /// As explicit implementations, these events exist only through a
        /// _IExFolderViewEvents_Event reference; code holding the provider type itself calls the
        /// public add_ and remove_ methods.
        /// </summary>
        event _IExFolderViewEvents_KeyUpEventHandler _IExFolderViewEvents_Event.KeyUp { add { add_KeyUp(value); } remove { remove_KeyUp(value); } }
        event _IExFolderViewEvents_KeyPressEventHandler _IExFolderViewEvents_Event.KeyPress { add { add_KeyPress(value); } remove { remove_KeyPress(value); } }
        event _IExFolderViewEvents_ClickEventHandler _IExFolderViewEvents_Event.Click { add { add_Click(value); } remove { remove_Click(value); } }
        event _IExFolderViewEvents_BeforeCollapseEventHandler _IExFolderViewEvents_Event.BeforeCollapse { add { add_BeforeCollapse(value); } remove { remove_BeforeCollapse(value); } }
        event _IExFolderViewEvents_AfterCollapseEventHandler _IExFolderViewEvents_Event.AfterCollapse { add { add_AfterCollapse(value); } remove { remove_AfterCollapse(value); } }
        event _IExFolderViewEvents_MouseDownEventHandler _IExFolderViewEvents_Event.MouseDown { add { add_MouseDown(value); } remove { remove_MouseDown(value); } }
        event _IExFolderViewEvents_MouseUpEventHandler _IExFolderViewEvents_Event.MouseUp { add { add_MouseUp(value); } remove { remove_MouseUp(value); } }
        event _IExFolderViewEvents_MouseMoveEventHandler _IExFolderViewEvents_Event.MouseMove { add { add_MouseMove(value); } remove { remove_MouseMove(value); } }
        event _IExFolderViewEvents_BeforeExpandEventHandler _IExFolderViewEvents_Event.BeforeExpand { add { add_BeforeExpand(value); } remove { remove_BeforeExpand(value); } }
        event _IExFolderViewEvents_AfterExpandEventHandler _IExFolderViewEvents_Event.AfterExpand { add { add_AfterExpand(value); } remove { remove_AfterExpand(value); } }
        event _IExFolderViewEvents_BeforeSelChangedEventHandler _IExFolderViewEvents_Event.BeforeSelChanged { add { add_BeforeSelChanged(value); } remove { remove_BeforeSelChanged(value); } }
        event _IExFolderViewEvents_AfterSelChangedEventHandler _IExFolderViewEvents_Event.AfterSelChanged { add { add_AfterSelChanged(value); } remove { remove_AfterSelChanged(value); } }
        event _IExFolderViewEvents_DblClickEventHandler _IExFolderViewEvents_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
        event _IExFolderViewEvents_BeforeShellMenuCommandEventHandler _IExFolderViewEvents_Event.BeforeShellMenuCommand { add { add_BeforeShellMenuCommand(value); } remove { remove_BeforeShellMenuCommand(value); } }
        event _IExFolderViewEvents_AfterShellMenuCommandEventHandler _IExFolderViewEvents_Event.AfterShellMenuCommand { add { add_AfterShellMenuCommand(value); } remove { remove_AfterShellMenuCommand(value); } }
        event _IExFolderViewEvents_FolderUpdateEventHandler _IExFolderViewEvents_Event.FolderUpdate { add { add_FolderUpdate(value); } remove { remove_FolderUpdate(value); } }
        event _IExFolderViewEvents_DropFilesEventHandler _IExFolderViewEvents_Event.DropFiles { add { add_DropFiles(value); } remove { remove_DropFiles(value); } }
        event _IExFolderViewEvents_DropQueryEffectEventHandler _IExFolderViewEvents_Event.DropQueryEffect { add { add_DropQueryEffect(value); } remove { remove_DropQueryEffect(value); } }
        event _IExFolderViewEvents_IncludeFolderEventHandler _IExFolderViewEvents_Event.IncludeFolder { add { add_IncludeFolder(value); } remove { remove_IncludeFolder(value); } }
        event _IExFolderViewEvents_AfterCheckEventHandler _IExFolderViewEvents_Event.AfterCheck { add { add_AfterCheck(value); } remove { remove_AfterCheck(value); } }
        event _IExFolderViewEvents_QueryContextMenuEventHandler _IExFolderViewEvents_Event.QueryContextMenu { add { add_QueryContextMenu(value); } remove { remove_QueryContextMenu(value); } }
    }
}
