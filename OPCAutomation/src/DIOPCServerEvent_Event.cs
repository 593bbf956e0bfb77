namespace OPCAutomation
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The server's event as a .NET event, joined to a COM object through the provider.
    /// </summary>
    [ComEventInterface(typeof(DIOPCServerEvent), typeof(DIOPCServerEvent_EventProvider))]
    public interface DIOPCServerEvent_Event
    {
        event DIOPCServerEvent_ServerShutDownEventHandler ServerShutDown;
    }

    internal sealed partial class DIOPCServerEvent_EventProvider
    {
        event DIOPCServerEvent_ServerShutDownEventHandler DIOPCServerEvent_Event.ServerShutDown { add { add_ServerShutDown(value); } remove { remove_ServerShutDown(value); } }

        /// <summary>
        /// Called by Dispose: unadvises every sink still held and releases the connection point.
        /// </summary>
        public void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (DIOPCServerEvent_SinkHelper sinkHelper in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
        }
    }
}
