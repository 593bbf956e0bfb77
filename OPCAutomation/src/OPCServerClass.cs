/*
 * Declares the creatable COM class behind the server object. ComImport and extern mean each method
 * call is dispatched by the runtime to the COM server. ComSourceInterfaces wires its event
 * interface, so handlers attach through the implemented event interface. The members here list
 * available servers, connect and disconnect by ProgID, create a browser, and look up error
 * strings, locales and item properties.
 */
namespace OPCAutomation
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    [TypeLibType(TypeLibTypeFlags.FCanCreate), ComSourceInterfaces("OPCAutomation.DIOPCServerEvent\0\0"), ClassInterface(ClassInterfaceType.None), Guid("28E68F9A-8D75-11D1-8DC3-3C302A000000"), ComImport, DefaultMember("OPCGroups")]
    public partial class OPCServerClass : IOPCAutoServer, OPCAutomation.OPCServer, DIOPCServerEvent_Event
    {
        /// <summary>
        /// Node is an optional VARIANT, so GetOPCServers can be called with no argument. The result
        /// is also a VARIANT-typed object that callers must cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020011)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetOPCServers([In, Optional, MarshalAs(UnmanagedType.Struct)] object Node);
        /// <summary>
        /// Connect takes the server's ProgID as a BSTR, plus the same optional Node VARIANT as
        /// GetOPCServers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020012)]
        public virtual extern void Connect([In, MarshalAs(UnmanagedType.BStr)] string ProgID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Node);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020013)]
        public virtual extern void Disconnect();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020014)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCBrowser CreateBrowser();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020015)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetErrorString([In] int ErrorCode);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020016)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object QueryAvailableLocaleIDs();
        /// <summary>
        /// QueryAvailableProperties returns Count and three parallel arrays. GetItemProperties and
        /// LookupItemIDs below take a Count and a PropertyIDs array of the same shape by reference.
        /// They return per-property values or item IDs along with an Errors array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020017)]
        public virtual extern void QueryAvailableProperties([In, MarshalAs(UnmanagedType.BStr)] string ItemID, out int Count, out Array PropertyIDs, out Array Descriptions, out Array DataTypes);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020018)]
        public virtual extern void GetItemProperties([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [In] int Count, [In] ref Array PropertyIDs, out Array PropertyValues, out Array Errors);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020019)]
        public virtual extern void LookupItemIDs([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [In] int Count, [In] ref Array PropertyIDs, out Array NewItemIDs, out Array Errors);
    }
}
