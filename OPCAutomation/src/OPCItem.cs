/*
 * Declares the COM dual interface for reading and writing one item in a group. Every member is
 * implemented by the runtime and forwarded to the COM object, so none has a managed body. The item
 * reports its parent group, its two handles, its access data, and its latest value, quality and
 * timestamp. Read and Write move data on demand.
 */
namespace OPCAutomation
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// The interface is dispatchable as well as dual, and DefaultMember names Value. Late-bound
    /// callers that use the item without naming a member therefore get the value at dispatch ID 0.
    /// </summary>
    [ComImport, Guid("28E68F99-8D75-11D1-8DC3-3C302A000000"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Value")]
    public interface OPCItem
    {
        [DispId(0x60020000)]
        OPCGroup Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// ClientHandle is the only handle with a setter. ServerHandle below has only a getter, so
        /// callers can change the first but can only read the second.
        /// </summary>
        [DispId(0x60020001)]
        int ClientHandle { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020001)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020001)] [param: In] set; }
        [DispId(0x60020003)]
        int ServerHandle { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)] get; }
        [DispId(0x60020004)]
        string AccessPath { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x60020005)]
        int AccessRights { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] get; }
        [DispId(0x60020006)]
        string ItemID { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020006)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x60020007)]
        bool IsActive { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020007)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020007)] [param: In] set; }
        [DispId(0x60020009)]
        short RequestedDataType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020009)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020009)] [param: In] set; }
        /// <summary>
        /// Value is marshaled as a VARIANT and boxed into object, so its runtime type depends on
        /// what the COM side returns. Callers must test or cast it before use.
        /// </summary>
        [DispId(0)]
        object Value { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Struct)] get; }
        [DispId(0x6002000c)]
        int Quality { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c)] get; }
        [DispId(0x6002000d)]
        DateTime TimeStamp { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d)] get; }
        [DispId(0x6002000e)]
        short CanonicalDataType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000e)] get; }
        [DispId(0x6002000f)]
        short EUType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000f)] get; }
        [DispId(0x60020010)]
        object EUInfo { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020010)] [return: MarshalAs(UnmanagedType.Struct)] get; }
        /// <summary>
        /// Read takes Source by value and fills up to three optional out parameters, each marshaled
        /// as a VARIANT. As a result, Value, Quality and TimeStamp come back as object here rather
        /// than as the typed properties above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020011)]
        void Read([In] short Source, [MarshalAs(UnmanagedType.Struct), Optional] out object Value, [MarshalAs(UnmanagedType.Struct), Optional] out object Quality, [MarshalAs(UnmanagedType.Struct), Optional] out object TimeStamp);
        /// <summary>
        /// Write sends a single VARIANT-marshaled object and returns nothing. Any failure surfaces
        /// as a COM exception rather than as a result value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020012)]
        void Write([In, MarshalAs(UnmanagedType.Struct)] object Value);
    }
}
