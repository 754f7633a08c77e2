/*
 * Bridges .NET event handlers to the folder combo's COM connection point. Each added handler gets
 * its own sink helper, advised separately so that each has its own cookie. The connection point
 * and the helper list are created on the first add and released when the last handler is removed.
 * Every add and remove locks on this instance.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace EXFOLDERVIEWLib
{
    internal sealed partial class _IExFolderComboEvents_EventProvider : _IExFolderComboEvents_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;

        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null before the first add and after the last removal; add checks it to decide whether to
        /// call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint pCP = null;
            Guid guid = typeof(_IExFolderComboEvents).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
            m_ConnectionPoint = pCP;
            m_aEventSinkHelpers = new ArrayList();
        }

        public void add_NewFolderOpened(_IExFolderComboEvents_NewFolderOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _IExFolderComboEvents_SinkHelper obj = new _IExFolderComboEvents_SinkHelper();
                int pdwCookie = 0;
                // Advise happens before the delegate is stored, so an event fired in between
                // reaches a helper whose delegate is still null, and the helper's null check drops
                // it.
                m_ConnectionPoint.Advise(obj, out pdwCookie);
                obj.m_dwCookie = pdwCookie;
                obj.m_NewFolderOpenedDelegate = handler;
                m_aEventSinkHelpers.Add(obj);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void remove_NewFolderOpened(_IExFolderComboEvents_NewFolderOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        do
                        {
                            _IExFolderComboEvents_SinkHelper obj = (_IExFolderComboEvents_SinkHelper)m_aEventSinkHelpers[i];
                            // Matching uses delegate equality, so adding the same handler twice
                            // creates two helpers, and each remove call detaches one of them.
                            if (obj.m_NewFolderOpenedDelegate != null && obj.m_NewFolderOpenedDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(obj.m_dwCookie);
                                // With other helpers still listed, the loop stops after the first
                                // match. Only when the list held one helper are the connection
                                // point and the list released and cleared, so the next add runs
                                // Init again.
                                if (count > 1)
                                {
                                    break;
                                }
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            i++;
                        }
                        while (i < count);
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public _IExFolderComboEvents_EventProvider(object RCWObject)
        {
            m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        /// <summary>
        /// Runs Finalize directly, then tells the runtime not to run it again at collection.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
