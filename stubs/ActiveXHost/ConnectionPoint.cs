// Part of the ActiveX stand-ins off Windows: the connection point through which a stand-in control
// raises its events to the sinks that AxHost.ConnectionPointCookie advises, as a COM control's
// IConnectionPointContainer does.
namespace ActiveXHost
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// One object acts as both the container and its only connection point, for TSink alone; unlike
    /// a COM control, enumerating connection points or connections throws NotSupportedException.
    /// </summary>
    internal sealed class ConnectionPoint<TSink> : IConnectionPointContainer, IConnectionPoint where TSink : class
    {
        private readonly Dictionary<int, TSink> sinks = new Dictionary<int, TSink>();
        private int nextCookie = 1;

        /// <summary>Calls each advised sink.</summary>
        public void Raise(Action<TSink> call)
        {
            foreach (TSink sink in sinks.Values.ToList())
            {
                call(sink);
            }
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(TSink).GUID)
            {
                throw new COMException("No connection point for this interface.", unchecked((int) 0x80040200));
            }
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            TSink sink = pUnkSink as TSink;
            if (sink == null)
            {
                throw new COMException("The sink does not implement " + typeof(TSink).Name + ".", unchecked((int) 0x80040202));
            }
            pdwCookie = nextCookie++;
            sinks.Add(pdwCookie, sink);
        }

        public void Unadvise(int dwCookie)
        {
            sinks.Remove(dwCookie);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotSupportedException();
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = typeof(TSink).GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = this;
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotSupportedException();
        }
    }
}
