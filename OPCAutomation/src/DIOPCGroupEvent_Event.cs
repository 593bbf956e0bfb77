namespace OPCAutomation
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The group's events as .NET events. ComEventInterface tells the runtime to join a COM
    /// object's events through the provider, which advises a sink on the object's connection point.
    /// </summary>
    [ComEventInterface(typeof(DIOPCGroupEvent), typeof(DIOPCGroupEvent_EventProvider))]
    public interface DIOPCGroupEvent_Event
    {
        event DIOPCGroupEvent_DataChangeEventHandler DataChange;
        event DIOPCGroupEvent_AsyncReadCompleteEventHandler AsyncReadComplete;
        event DIOPCGroupEvent_AsyncWriteCompleteEventHandler AsyncWriteComplete;
        event DIOPCGroupEvent_AsyncCancelCompleteEventHandler AsyncCancelComplete;
    }

    internal sealed partial class DIOPCGroupEvent_EventProvider
    {
        event DIOPCGroupEvent_DataChangeEventHandler DIOPCGroupEvent_Event.DataChange { add { add_DataChange(value); } remove { remove_DataChange(value); } }
        event DIOPCGroupEvent_AsyncReadCompleteEventHandler DIOPCGroupEvent_Event.AsyncReadComplete { add { add_AsyncReadComplete(value); } remove { remove_AsyncReadComplete(value); } }
        event DIOPCGroupEvent_AsyncWriteCompleteEventHandler DIOPCGroupEvent_Event.AsyncWriteComplete { add { add_AsyncWriteComplete(value); } remove { remove_AsyncWriteComplete(value); } }
        event DIOPCGroupEvent_AsyncCancelCompleteEventHandler DIOPCGroupEvent_Event.AsyncCancelComplete { add { add_AsyncCancelComplete(value); } remove { remove_AsyncCancelComplete(value); } }

        /// <summary>
        /// Called by Dispose: unadvises every sink still held and releases the connection point,
        /// as the last remove does. Nothing happens where nothing was advised.
        /// </summary>
        public void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (DIOPCGroupEvent_SinkHelper sinkHelper in m_aEventSinkHelpers)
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
