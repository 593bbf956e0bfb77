/*
 * Bridges three OPC Automation dispatch event interfaces to .NET delegates through COM connection
 * points. Each event provider wraps a connection point container. The first handler added looks up
 * the connection point for the provider's event interface. Every add then creates a new sink
 * helper, advises it on that point and keeps it, with its cookie, in a list. The server calls the
 * sink helper's interface methods, which forward their arguments to the single delegate that
 * helper holds. Removing a handler unadvises the first helper with an equal delegate; removing the
 * last helper releases the connection point and drops the list, so a later add starts over.
 */
using OPCAutomation;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Collections;
using System.Security.Permissions;
using System.Runtime.Versioning;
namespace OPCAutomation
{
    /// <summary>
    /// Implements the event interface with no class interface of its own, so COM callers see only
    /// the dispatch event methods. One instance is created for each added handler and holds just
    /// that handler.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DIOPCGroupsEvent_SinkHelper : DIOPCGroupsEvent
    {
        /// <summary>
        /// Set by the provider after Advise returns; while it is null, incoming calls are ignored.
        /// </summary>
        public DIOPCGroupsEvent_GlobalDataChangeEventHandler m_GlobalDataChangeDelegate;
        /// <summary>
        /// Cookie returned by Advise for this helper; the provider passes it to Unadvise when the
        /// matching handler is removed.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Called by the server through the connection point. The arrays are passed on by
        /// reference, so anything the handler assigns to them replaces what this method's caller
        /// passed in.
        /// </summary>
        public void GlobalDataChange(int TransactionID, int hGroup, int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps)
        {
            // Reads the field once so that the null check and the call use the same delegate.
            DIOPCGroupsEvent_GlobalDataChangeEventHandler handler = m_GlobalDataChangeDelegate;
            if (handler != null)
            {
                handler(TransactionID, hGroup, NumItems, ref ClientHandles, ref ItemValues, ref Qualities, ref TimeStamps);
            }
        }

        /// <summary>
        /// Internal, so helpers are created only from this assembly, such as by the providers. The
        /// cookie stays 0 until Advise returns a real one.
        /// </summary>
        internal DIOPCGroupsEvent_SinkHelper() : base()
        {
            m_dwCookie = 0;
            m_GlobalDataChangeDelegate = null;
        }
    }
    internal sealed partial class DIOPCGroupsEvent_EventProvider : DIOPCGroupsEvent_Event, IDisposable
    {
        /// <summary>
        /// Supplied by the constructor and used only by Init to find the connection point.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper for each added handler, in add order. It is null before the first
        /// add and after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// A null value means not yet looked up or already released; this is what makes the next
        /// add call Init.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs only under the lock, and only when no connection point is held. It finds the point
        /// whose interface ID matches the managed interface's Guid attribute and starts an empty
        /// helper list.
        /// </summary>
        private void Init()
        {
            // Interface ID of the outgoing event interface whose connection point is requested.
            Guid eventInterfaceId = typeof(DIOPCGroupsEvent).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref eventInterfaceId, out m_ConnectionPoint);
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Gives each handler its own sink helper, subscription and cookie. Adding the same
        /// delegate twice yields two helpers, so the handler is called twice for each event.
        /// </summary>
        public void add_GlobalDataChange(DIOPCGroupsEvent_GlobalDataChangeEventHandler value)
        {
            // Locks the provider itself, so adds and removes are serialised against the shared
            // list and connection point.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCGroupsEvent_SinkHelper sinkHelper = new DIOPCGroupsEvent_SinkHelper();
                int dwCookie = 0;
                // Advise runs before the helper is stored, so if it throws, the list is unchanged
                // and no cookie is kept.
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                // The delegate is assigned only after Advise. An event that arrives in between
                // finds the field null and is skipped by the helper.
                sinkHelper.m_GlobalDataChangeDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        /// <summary>
        /// Removes only the first helper whose delegate equals value (same target and method), so a
        /// delegate added twice needs two removes. A value that was never added changes nothing.
        /// </summary>
        public void remove_GlobalDataChange(DIOPCGroupsEvent_GlobalDataChangeEventHandler value)
        {
            lock (this)
            {
                // The list is null before the first add and after the last remove; there is
                // nothing to remove then.
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                // count is read before the loop. This stays in bounds because the loop breaks
                // right after the single RemoveAt.
                for (int index = 0; index < count; index++)
                {
                    DIOPCGroupsEvent_SinkHelper sinkHelper = ((DIOPCGroupsEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    if ((sinkHelper.m_GlobalDataChangeDelegate != null && sinkHelper.m_GlobalDataChangeDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        // Uses the cookie saved at add time to end this helper's subscription on
                        // the server.
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // count is the size before removal, so 1 means the list is now empty.
                        // Example: with two helpers, the first remove sees count 2 and only
                        // unadvises; the second sees count 1 and also releases the point.
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            // Drops the runtime wrapper's reference to the connection point.
                            // Nulling both fields afterwards makes the next add call Init and look
                            // the point up again.
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only stores the container. The cast throws InvalidCastException if the object lacks the
        /// connection point container interface, and no lookup happens until the first add.
        /// </summary>
        public DIOPCGroupsEvent_EventProvider(Object container)
            : base()
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }
        /// <summary>
        /// Calls the class's Finalize method directly, then tells the garbage collector not to run
        /// the finalizer for this object again.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
    /// <summary>
    /// Group-level sink. Only the delegate field for the event the helper was added for is set, so
    /// the other three incoming methods do nothing on that instance.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DIOPCGroupEvent_SinkHelper : DIOPCGroupEvent
    {
        public DIOPCGroupEvent_AsyncCancelCompleteEventHandler m_AsyncCancelCompleteDelegate;
        public DIOPCGroupEvent_AsyncWriteCompleteEventHandler m_AsyncWriteCompleteDelegate;
        public DIOPCGroupEvent_AsyncReadCompleteEventHandler m_AsyncReadCompleteDelegate;
        public DIOPCGroupEvent_DataChangeEventHandler m_DataChangeDelegate;
        /// <summary>
        /// Cookie from Advise, passed back to Unadvise when this helper's handler is removed.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Called when an asynchronous cancel finishes; CancelID is passed through unchanged.
        /// </summary>
        public void AsyncCancelComplete(int CancelID)
        {
            DIOPCGroupEvent_AsyncCancelCompleteEventHandler handler = m_AsyncCancelCompleteDelegate;
            if (handler != null)
            {
                handler(CancelID);
            }
        }

        /// <summary>
        /// Forwards write completion; the client handle and error arrays reach the handler by
        /// reference.
        /// </summary>
        public void AsyncWriteComplete(int TransactionID, int NumItems, [In] ref Array ClientHandles, [In] ref Array Errors)
        {
            DIOPCGroupEvent_AsyncWriteCompleteEventHandler handler = m_AsyncWriteCompleteDelegate;
            if (handler != null)
            {
                handler(TransactionID, NumItems, ref ClientHandles, ref Errors);
            }
        }

        /// <summary>
        /// Forwards all seven arguments unchanged, with every array passed by reference.
        /// </summary>
        public void AsyncReadComplete(int TransactionID, int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps, [In] ref Array Errors)
        {
            DIOPCGroupEvent_AsyncReadCompleteEventHandler handler = m_AsyncReadCompleteDelegate;
            if (handler != null)
            {
                handler(TransactionID, NumItems, ref ClientHandles, ref ItemValues, ref Qualities, ref TimeStamps, ref Errors);
            }
        }

        /// <summary>
        /// Unlike the groups-level callback, this one carries no group handle argument.
        /// </summary>
        public void DataChange(int TransactionID, int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps)
        {
            DIOPCGroupEvent_DataChangeEventHandler handler = m_DataChangeDelegate;
            if (handler != null)
            {
                handler(TransactionID, NumItems, ref ClientHandles, ref ItemValues, ref Qualities, ref TimeStamps);
            }
        }

        /// <summary>
        /// All four delegates start null; each provider add method sets exactly one of them after
        /// Advise.
        /// </summary>
        internal DIOPCGroupEvent_SinkHelper() : base()
        {
            m_dwCookie = 0;
            m_AsyncCancelCompleteDelegate = null;
            m_AsyncWriteCompleteDelegate = null;
            m_AsyncReadCompleteDelegate = null;
            m_DataChangeDelegate = null;
        }
    }
    internal sealed partial class DIOPCGroupEvent_EventProvider : DIOPCGroupEvent_Event, IDisposable
    {
        /// <summary>
        /// One connection point serves all four event kinds, because they all belong to the same
        /// event interface.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Helpers for every event kind share this list, so count in any remove method counts all
        /// of them.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Performs the same lazy lookup as the groups provider, keyed by the group event
        /// interface's Guid.
        /// </summary>
        private void Init()
        {
            Guid eventInterfaceId = typeof(DIOPCGroupEvent).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref eventInterfaceId, out m_ConnectionPoint);
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Any of the four add methods can be first and trigger Init; later ones reuse the same
        /// connection point.
        /// </summary>
        public void add_AsyncCancelComplete(DIOPCGroupEvent_AsyncCancelCompleteEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCGroupEvent_SinkHelper sinkHelper = new DIOPCGroupEvent_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_AsyncCancelCompleteDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        /// <summary>
        /// Looks only at the cancel-complete field. Helpers added for other events have that field
        /// null and are passed over.
        /// </summary>
        public void remove_AsyncCancelComplete(DIOPCGroupEvent_AsyncCancelCompleteEventHandler value)
        {
            lock (this)
            {
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    DIOPCGroupEvent_SinkHelper sinkHelper = ((DIOPCGroupEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    if ((sinkHelper.m_AsyncCancelCompleteDelegate != null && sinkHelper.m_AsyncCancelCompleteDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Because the list is shared, the point is released only when this helper
                        // was the last one of any kind. Example: with one DataChange and one
                        // cancel handler, removing the cancel handler sees count 2 and keeps the
                        // point for the DataChange helper.
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Follows the same steps as the other add methods; only the field set on the new helper
        /// differs.
        /// </summary>
        public void add_AsyncWriteComplete(DIOPCGroupEvent_AsyncWriteCompleteEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCGroupEvent_SinkHelper sinkHelper = new DIOPCGroupEvent_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_AsyncWriteCompleteDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        public void remove_AsyncWriteComplete(DIOPCGroupEvent_AsyncWriteCompleteEventHandler value)
        {
            lock (this)
            {
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    DIOPCGroupEvent_SinkHelper sinkHelper = ((DIOPCGroupEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    // Skips helpers created for the other three events, since their write-complete
                    // field stays null.
                    if ((sinkHelper.m_AsyncWriteCompleteDelegate != null && sinkHelper.m_AsyncWriteCompleteDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The server sees one subscriber per added handler and calls every one of them for each
        /// event. Each helper forwards only the event it was built for.
        /// </summary>
        public void add_AsyncReadComplete(DIOPCGroupEvent_AsyncReadCompleteEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCGroupEvent_SinkHelper sinkHelper = new DIOPCGroupEvent_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_AsyncReadCompleteDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        public void remove_AsyncReadComplete(DIOPCGroupEvent_AsyncReadCompleteEventHandler value)
        {
            lock (this)
            {
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    DIOPCGroupEvent_SinkHelper sinkHelper = ((DIOPCGroupEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    if ((sinkHelper.m_AsyncReadCompleteDelegate != null && sinkHelper.m_AsyncReadCompleteDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Keeps the connection point while helpers for other events remain in the
                        // shared list.
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The first data change subscription on a fresh provider is also the moment the connection
        /// point is found.
        /// </summary>
        public void add_DataChange(DIOPCGroupEvent_DataChangeEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCGroupEvent_SinkHelper sinkHelper = new DIOPCGroupEvent_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_DataChangeDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        public void remove_DataChange(DIOPCGroupEvent_DataChangeEventHandler value)
        {
            lock (this)
            {
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    DIOPCGroupEvent_SinkHelper sinkHelper = ((DIOPCGroupEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    if ((sinkHelper.m_DataChangeDelegate != null && sinkHelper.m_DataChangeDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // After the last helper of any kind is removed, both fields are null and
                        // the next add of any event calls Init again.
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only casts and stores the container; no COM subscription is made until the first add.
        /// </summary>
        public DIOPCGroupEvent_EventProvider(Object container)
            : base()
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }
        /// <summary>
        /// Calls the class's own Finalize method first, then suppresses the finalizer for this
        /// object.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
    /// <summary>
    /// Server-level sink that carries only the shutdown notification.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DIOPCServerEvent_SinkHelper : DIOPCServerEvent
    {
        public DIOPCServerEvent_ServerShutDownEventHandler m_ServerShutDownDelegate;
        public int m_dwCookie;

        /// <summary>
        /// Forwards the shutdown reason string to the handler, if one is set.
        /// </summary>
        public void ServerShutDown(string Reason)
        {
            DIOPCServerEvent_ServerShutDownEventHandler handler = m_ServerShutDownDelegate;
            if (handler != null)
            {
                handler(Reason);
            }
        }

        internal DIOPCServerEvent_SinkHelper() : base()
        {
            m_dwCookie = 0;
            m_ServerShutDownDelegate = null;
        }
    }
    internal sealed partial class DIOPCServerEvent_EventProvider : DIOPCServerEvent_Event, IDisposable
    {
        /// <summary>
        /// Same three-part state as the other providers: the container, the helper list and the
        /// lazily found connection point.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            Guid eventInterfaceId = typeof(DIOPCServerEvent).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref eventInterfaceId, out m_ConnectionPoint);
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Uses the same lazy Init, Advise-then-store order and one-helper-per-handler rule as the
        /// group providers.
        /// </summary>
        public void add_ServerShutDown(DIOPCServerEvent_ServerShutDownEventHandler value)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                DIOPCServerEvent_SinkHelper sinkHelper = new DIOPCServerEvent_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out dwCookie);
                sinkHelper.m_dwCookie = dwCookie;
                sinkHelper.m_ServerShutDownDelegate = value;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        /// <summary>
        /// As elsewhere, only the first equal delegate is removed, and the point is released when
        /// the list becomes empty.
        /// </summary>
        public void remove_ServerShutDown(DIOPCServerEvent_ServerShutDownEventHandler value)
        {
            lock (this)
            {
                int count = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    DIOPCServerEvent_SinkHelper sinkHelper = ((DIOPCServerEvent_SinkHelper)m_aEventSinkHelpers[index]);
                    if ((sinkHelper.m_ServerShutDownDelegate != null && sinkHelper.m_ServerShutDownDelegate.Equals(value)))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count > 1)
                        {
                            break;
                        }
                        else
                        {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Casting here means a wrong container type fails at construction rather than at the first
        /// add.
        /// </summary>
        public DIOPCServerEvent_EventProvider(Object container)
            : base()
        {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }
        /// <summary>
        /// Calls Finalize directly, then suppresses the finalizer.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
    /// <summary>
    /// Outgoing dispatch interface for group events. Its Guid is what Init passes to
    /// FindConnectionPoint, so it must match the server's interface ID.
    /// </summary>
    [Guid("28E68F97-8D75-11D1-8DC3-3C302A000000")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface DIOPCGroupEvent
    {

        /// <summary>
        /// The DispIds, not the declaration order, decide which sink method a server call reaches.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void DataChange([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void AsyncReadComplete([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps, [In] ref Array Errors);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void AsyncWriteComplete([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array Errors);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void AsyncCancelComplete([In] int CancelID);
    }
    /// <summary>
    /// Not visible to COM; used only on the managed side as the handler types stored in the sink
    /// helpers.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIOPCGroupEvent_AsyncCancelCompleteEventHandler([In] int CancelID);
    [ComVisible(false)]
    public delegate void DIOPCGroupEvent_AsyncReadCompleteEventHandler([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps, [In] ref Array Errors);
    [ComVisible(false)]
    public delegate void DIOPCGroupEvent_AsyncWriteCompleteEventHandler([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array Errors);
    [ComVisible(false)]
    public delegate void DIOPCGroupEvent_DataChangeEventHandler([In] int TransactionID, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps);
    /// <summary>
    /// Outgoing interface for data changes across all groups. Its Guid selects the connection point
    /// used by the groups provider.
    /// </summary>
    [Guid("28E68F9D-8D75-11D1-8DC3-3C302A000000")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface DIOPCGroupsEvent
    {

        /// <summary>
        /// The sink helper names this parameter hGroup and passes it to the delegate's GroupHandle
        /// by position.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void GlobalDataChange([In] int TransactionID, [In] int GroupHandle, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps);
    }
    [ComVisible(false)]
    public delegate void DIOPCGroupsEvent_GlobalDataChangeEventHandler([In] int TransactionID, [In] int GroupHandle, [In] int NumItems, [In] ref Array ClientHandles, [In] ref Array ItemValues, [In] ref Array Qualities, [In] ref Array TimeStamps);
    /// <summary>
    /// Outgoing interface for server shutdown; its Guid selects the connection point used by the
    /// server provider.
    /// </summary>
    [Guid("28E68F93-8D75-11D1-8DC3-3C302A000000")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface DIOPCServerEvent
    {

        /// <summary>
        /// Reason arrives as a BSTR and is marshalled to a managed string before the sink forwards
        /// it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ServerShutDown([In, MarshalAs(UnmanagedType.BStr)] string Reason);
    }
    [ComVisible(false)]
    public delegate void DIOPCServerEvent_ServerShutDownEventHandler([In, MarshalAs(UnmanagedType.BStr)] string Reason);
    /// <summary>
    /// Marked dual and dispatchable, so it can be called through its vtable or through IDispatch.
    /// </summary>
    [Guid("860A4800-46A4-478B-A776-7F3A019369E3")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface IOPCActivator
    {

        /// <summary>
        /// Server is marshalled as IUnknown and ProgID as a BSTR. NodeName is optional and passed
        /// as a VARIANT, and the result comes back as an OPCServer interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743808)]
        OPCServer Attach([In, MarshalAs(UnmanagedType.IUnknown)] Object Server, [In, MarshalAs(UnmanagedType.BStr)] string ProgID, [In, Optional, MarshalAs(UnmanagedType.Struct)] Object NodeName);
    }
}
