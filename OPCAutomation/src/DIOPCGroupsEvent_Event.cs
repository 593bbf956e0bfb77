namespace OPCAutomation
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The group collection's event as a .NET event, joined to a COM object through the provider.
    /// </summary>
    [ComEventInterface(typeof(DIOPCGroupsEvent), typeof(DIOPCGroupsEvent_EventProvider))]
    public interface DIOPCGroupsEvent_Event
    {
        event DIOPCGroupsEvent_GlobalDataChangeEventHandler GlobalDataChange;
    }

    internal sealed partial class DIOPCGroupsEvent_EventProvider
    {
        event DIOPCGroupsEvent_GlobalDataChangeEventHandler DIOPCGroupsEvent_Event.GlobalDataChange { add { add_GlobalDataChange(value); } remove { remove_GlobalDataChange(value); } }

        /// <summary>
        /// Called by Dispose: unadvises every sink still held and releases the connection point.
        /// </summary>
        public void Finalize()
        {
            lock (this)
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (DIOPCGroupsEvent_SinkHelper sinkHelper in m_aEventSinkHelpers)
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
