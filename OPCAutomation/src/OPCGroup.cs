/*
 * Declares the group's COM surface twice. OPCGroup is the interface that client code types
 * against, joining IOPCGroup's methods to the group's events. OPCGroupClass carries the same
 * properties and events as extern members, whose bodies the runtime supplies by calling the COM
 * object through the DispIds given, so both must name the same DispIds. In this program
 * StandInGroup implements OPCGroup directly, so its code, not COM, answers these members.
 */
namespace OPCAutomation
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of a group: IOPCGroup's methods, the group's state, its items (the
    /// default member, DispId 0) and the group's events.
    /// </summary>
    [ComImport, Guid("28E68F96-8D75-11D1-8DC3-3C302A000000"), CoClass(typeof(OPCGroupClass))]
    public interface OPCGroup : IOPCGroup, DIOPCGroupEvent_Event
    {
        /// <summary>
        /// Get and put share DispId 0x60020000, and a dispatch call tells them apart by invoke
        /// kind. StandInGroup runs its update timer only while both this and IsSubscribed are true.
        /// </summary>
        [DispId(0x60020000)]
        bool IsActive { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] [param: In] set; }
        /// <summary>
        /// Setting it false in StandInGroup stops DataChange and clears what was last reported, so
        /// the next start reports every item again.
        /// </summary>
        [DispId(0x60020002)]
        bool IsSubscribed { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020002)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020002)] [param: In] set; }
        /// <summary>
        /// Read-only. StandInGroups keys its groups by this handle, and its Remove takes it.
        /// </summary>
        [DispId(0x60020004)]
        int ServerHandle { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)] get; }
        /// <summary>
        /// Milliseconds between the server's checks for changed values while subscribed.
        /// </summary>
        [DispId(0x60020005)]
        int UpdateRate { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] [param: In] set; }
        /// <summary>
        /// Marshalled as a COM interface pointer; StandInGroup returns its StandInItems here.
        /// </summary>
        [DispId(0)]
        OPCItems OPCItems { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    public partial class OPCGroupClass
    {
        /// <summary>
        /// With virtual extern and a runtime InternalCall there is no managed body: the runtime
        /// forwards each access to the COM object under this DispId.
        /// </summary>
        [DispId(0x60020000)]
        public virtual extern bool IsActive { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] [param: In] set; }
        [DispId(0x60020002)]
        public virtual extern bool IsSubscribed { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020002)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020002)] [param: In] set; }
        [DispId(0x60020004)]
        public virtual extern int ServerHandle { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)] get; }
        [DispId(0x60020005)]
        public virtual extern int UpdateRate { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] [param: In] set; }
        [DispId(0)]
        public virtual extern OPCItems OPCItems { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// The runtime handles add and remove of these extern events through the provider named on
        /// DIOPCGroupEvent_Event, which advises a sink on the object's connection point.
        /// </summary>
        public virtual extern event DIOPCGroupEvent_DataChangeEventHandler DataChange;
        public virtual extern event DIOPCGroupEvent_AsyncReadCompleteEventHandler AsyncReadComplete;
        public virtual extern event DIOPCGroupEvent_AsyncWriteCompleteEventHandler AsyncWriteComplete;
        public virtual extern event DIOPCGroupEvent_AsyncCancelCompleteEventHandler AsyncCancelComplete;
    }
}
