/*
 * Declares the COM dual interface for the collection of items inside a group. AddItem adds one
 * item by ID and client handle. AddItems adds a batch: parallel arrays go in, and per-item server
 * handles and error codes come back. The later batch calls (Remove, SetActive, SetClientHandles
 * and SetDataTypes) address items by those server handles. Default data type, access path and
 * active state are exposed beside the count.
 */
namespace OPCAutomation
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    [ComImport, Guid("28E68F98-8D75-11D1-8DC3-3C302A000000"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
    public interface OPCItems : IEnumerable
    {
        [DispId(0x60020000)]
        OPCGroup Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020000)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0x60020001)]
        short DefaultRequestedDataType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020001)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020001)] [param: In] set; }
        [DispId(0x60020003)]
        string DefaultAccessPath { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x60020005)]
        bool DefaultIsActive { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)] [param: In] set; }
        [DispId(0x60020007)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020007)] get; }

        /// <summary>
        /// GetEnumerator sits at dispatch ID -4, the standard ID for a new enumerator. A custom
        /// marshaler turns the COM enumerator into an IEnumerator so foreach can walk the
        /// collection. The new keyword hides the IEnumerable member behind this marshaled one.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Item sits at dispatch ID 0, matching DefaultMember. It takes a VARIANT specifier, so the
        /// COM object decides which forms of specifier it accepts.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
        OPCItem Item([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000a)]
        OPCItem GetOPCItem([In] int ServerHandle);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000b)]
        OPCItem AddItem([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [In] int ClientHandle);
        /// <summary>
        /// NumItems travels alongside ItemIDs and ClientHandles, which are passed by reference as
        /// Array values. ServerHandles and Errors are returned as out arrays, and the last two
        /// VARIANT arguments may be omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c)]
        void AddItems([In] int NumItems, [In] ref Array ItemIDs, [In] ref Array ClientHandles, out Array ServerHandles, out Array Errors, [In, MarshalAs(UnmanagedType.Struct), Optional] object RequestedDataTypes, [In, MarshalAs(UnmanagedType.Struct), Optional] object AccessPaths);
        /// <summary>
        /// Remove and the batch calls after it take server handles (from AddItems, or from an
        /// item's ServerHandle), not client handles. Each reports an Errors array per item instead
        /// of a single result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d)]
        void Remove([In] int NumItems, [In] ref Array ServerHandles, out Array Errors);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000e)]
        void Validate([In] int NumItems, [In] ref Array ItemIDs, out Array Errors, [In, MarshalAs(UnmanagedType.Struct), Optional] object RequestedDataTypes, [In, MarshalAs(UnmanagedType.Struct), Optional] object AccessPaths);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000f)]
        void SetActive([In] int NumItems, [In] ref Array ServerHandles, [In] bool ActiveState, out Array Errors);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020010)]
        void SetClientHandles([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array ClientHandles, out Array Errors);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020011)]
        void SetDataTypes([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array RequestedDataTypes, out Array Errors);
    }
}
