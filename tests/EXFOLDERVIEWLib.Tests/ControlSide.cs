using System;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;
using EXFOLDERVIEWLib;

namespace EXFOLDERVIEWLib.Tests
{
    /// <summary>
    /// Plays the control's side of the event connection: a container with one connection point
    /// that keeps the sinks advised on it, as the control does.
    /// </summary>
    internal sealed class ControlConnection : IConnectionPointContainer, IConnectionPoint
    {
        public readonly List<Guid> Requested = new List<Guid>();
        public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
        private int nextCookie = 100;

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            Requested.Add(riid);
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = nextCookie++;
            Sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            if (!Sinks.Remove(dwCookie)) throw new ArgumentException("unknown cookie " + dwCookie);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
    }

    /// <summary>A shell folder as the control hands it to event handlers.</summary>
    internal sealed class ShellFolderItem : ExShellFolder
    {
        public void _SetHandle(int newVal) { }
        public void _SetHwnd(int hwnd) { }
        public void _GetLParam(ref int pVal) { }
        public bool get_Attribute(AttributesEnum Attribute) { return false; }
        public void InvokeRename() { }
        public void InvokeCommand(string CommandName) { }
    }
}
