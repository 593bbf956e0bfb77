#pragma warning disable 1591

namespace OPCAutomation
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    
    /// <summary>
    /// ComImport with FCanCreate lets `new OPCActivatorClass()` create the COM coclass named by the
    /// Guid. ClassInterfaceType.None means no class interface is generated, so the object is
    /// reached only through the interfaces it lists.
    /// </summary>
    [ComImport()]
    [Guid("860A4801-46A4-478B-A776-7F3A019369E3")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public class OPCActivatorClass : IOPCActivator, OPCActivator
    {
        
        /// <summary>
        /// InternalCall on an extern method makes the runtime route the call to the COM object.
        /// Server is marshaled as a raw IUnknown and ProgID as a BSTR. NodeName is an optional
        /// VARIANT, so a C# caller may leave it out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743808)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCServer Attach([In, MarshalAs(UnmanagedType.IUnknown)] object Server, [In, MarshalAs(UnmanagedType.BStr)] string ProgID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object NodeName);
    }
    
    /// <summary>
    /// Dual interface, so calls can go through the vtable or through IDispatch. In a ComImport
    /// interface the declaration order sets the vtable slots. Reordering, inserting or removing a
    /// member here shifts every later slot and misroutes calls.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("28E68F92-8D75-11D1-8DC3-3C302A000000")]
    [DefaultMember("OPCGroups")]
    public interface IOPCAutoServer
    {
        /// <summary>
        /// The result comes back as a VARIANT typed object, so the caller casts it to whatever
        /// runtime type it holds.
        /// </summary>
        [DispId(1610743825)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetOPCServers([In, Optional, MarshalAs(UnmanagedType.Struct)] object Node);
        
        [DispId(1610743826)]
        void Connect([In, MarshalAs(UnmanagedType.BStr)] string ProgID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Node);
        
        [DispId(1610743827)]
        void Disconnect();
        
        [DispId(1610743828)]
        [return: MarshalAs(UnmanagedType.Interface)]
        OPCBrowser CreateBrowser();
        
        /// <summary>
        /// Takes a plain int, so an OPCErrors member needs a cast, for example
        /// `(int)OPCErrors.OPCBadType`.
        /// </summary>
        [DispId(1610743829)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetErrorString([In] int ErrorCode);
        
        [DispId(1610743830)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object QueryAvailableLocaleIDs();
        
        /// <summary>
        /// Count returns as its own out value next to the three arrays, and the method has no
        /// return value.
        /// </summary>
        [DispId(1610743831)]
        void QueryAvailableProperties([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [Out] out int Count, [Out] out Array PropertyIDs, [Out] out Array Descriptions, [Out] out Array DataTypes);
        
        /// <summary>
        /// PropertyIDs is marked In but passed by ref, so the caller must supply a variable of type
        /// Array, not an expression. Values and per-property errors come back as two separate out
        /// arrays.
        /// </summary>
        [DispId(1610743832)]
        void GetItemProperties([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [In] int Count, [In] ref Array PropertyIDs, [Out] out Array PropertyValues, [Out] out Array Errors);
        
        [DispId(1610743833)]
        void LookupItemIDs([In, MarshalAs(UnmanagedType.BStr)] string ItemID, [In] int Count, [In] ref Array PropertyIDs, [Out] out Array NewItemIDs, [Out] out Array Errors);
    }
    
    /// <summary>
    /// The DispIds here match those on OPCGroupClass one to one. Changing either side alone breaks
    /// late-bound dispatch.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("28E68F96-8D75-11D1-8DC3-3C302A000000")]
    [DefaultMember("OPCItems")]
    public interface IOPCGroup
    {
        /// <summary>
        /// Source is a short, so an OPCDataSource value needs an explicit cast:
        /// `(short)OPCDataSource.OPCDevice` passes 2. Qualities and TimeStamps are optional out
        /// VARIANTs and arrive as object rather than Array.
        /// </summary>
        [DispId(1610743828)]
        void SyncRead([In] short Source, [In] int NumItems, [In] ref Array ServerHandles, [Out] out Array Values, [Out] out Array Errors, [Optional, Out, MarshalAs(UnmanagedType.Struct)] out object Qualities, [Optional, Out, MarshalAs(UnmanagedType.Struct)] out object TimeStamps);
        
        [DispId(1610743829)]
        void SyncWrite([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array Values, [Out] out Array Errors);
        
        /// <summary>
        /// TransactionID goes in and CancelID comes out as an int, the same type AsyncCancel takes.
        /// </summary>
        [DispId(1610743830)]
        void AsyncRead([In] int NumItems, [In] ref Array ServerHandles, [Out] out Array Errors, [In] int TransactionID, [Out] out int CancelID);
        
        [DispId(1610743831)]
        void AsyncWrite([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array Values, [Out] out Array Errors, [In] int TransactionID, [Out] out int CancelID);
        
        [DispId(1610743832)]
        void AsyncRefresh([In] short Source, [In] int TransactionID, [Out] out int CancelID);
        
        [DispId(1610743833)]
        void AsyncCancel([In] int CancelID);
    }
    
    /// <summary>
    /// DefaultMember("Item") lets late-bound callers index the collection without naming Item. The
    /// specifier for Item, GetOPCGroup, Remove and RemovePublicGroup is an object marshaled as a
    /// VARIANT.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("28E68F95-8D75-11D1-8DC3-3C302A000000")]
    [DefaultMember("Item")]
    public interface IOPCGroups : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the COM new-enum id. The custom marshaler wraps the COM enumerator as a
        /// .NET IEnumerator, which is what lets foreach walk the collection. The `new` modifier
        /// hides the inherited IEnumerable.GetEnumerator so that this marshaled version is the one
        /// bound.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        OPCGroup Item([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [DispId(1610743822)]
        [return: MarshalAs(UnmanagedType.Interface)]
        OPCGroup Add([In, Optional, MarshalAs(UnmanagedType.Struct)] object Name);
        
        [DispId(1610743823)]
        [return: MarshalAs(UnmanagedType.Interface)]
        OPCGroup GetOPCGroup([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [DispId(1610743824)]
        void RemoveAll();
        
        [DispId(1610743825)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [DispId(1610743826)]
        [return: MarshalAs(UnmanagedType.Interface)]
        OPCGroup ConnectPublicGroup([In, MarshalAs(UnmanagedType.BStr)] string Name);
        
        [DispId(1610743827)]
        void RemovePublicGroup([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
    }
    
    [ComImport()]
    [Guid("28E68F9B-8D75-11D1-8DC3-3C302A000000")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [DefaultMember("OPCItems")]
    [ComSourceInterfaces("OPCAutomation.DIOPCGroupEvent\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class OPCGroupClass : IOPCGroup, OPCGroup, DIOPCGroupEvent_Event
    {
        
        /// <summary>
        /// These virtual extern methods implement IOPCGroup and OPCGroup at once, and the runtime's
        /// COM interop supplies their bodies. Their signatures, DispIds and MarshalAs settings have
        /// to stay identical to the interface declarations, or calls reach the wrong member or
        /// marshal wrongly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743828)]
        public virtual extern void SyncRead([In] short Source, [In] int NumItems, [In] ref Array ServerHandles, [Out] out Array Values, [Out] out Array Errors, [Optional, Out, MarshalAs(UnmanagedType.Struct)] out object Qualities, [Optional, Out, MarshalAs(UnmanagedType.Struct)] out object TimeStamps);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743829)]
        public virtual extern void SyncWrite([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array Values, [Out] out Array Errors);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743830)]
        public virtual extern void AsyncRead([In] int NumItems, [In] ref Array ServerHandles, [Out] out Array Errors, [In] int TransactionID, [Out] out int CancelID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743831)]
        public virtual extern void AsyncWrite([In] int NumItems, [In] ref Array ServerHandles, [In] ref Array Values, [Out] out Array Errors, [In] int TransactionID, [Out] out int CancelID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743832)]
        public virtual extern void AsyncRefresh([In] short Source, [In] int TransactionID, [Out] out int CancelID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743833)]
        public virtual extern void AsyncCancel([In] int CancelID);
    }
    
    [ComImport()]
    [Guid("28E68F9E-8D75-11D1-8DC3-3C302A000000")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [DefaultMember("Item")]
    [ComSourceInterfaces("OPCAutomation.DIOPCGroupsEvent\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class OPCGroupsClass : IOPCGroups, OPCGroups, DIOPCGroupsEvent_Event, IEnumerable
    {
        /// <summary>
        /// This also satisfies the IEnumerable the class lists, so a variable of type
        /// OPCGroupsClass works in foreach directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCGroup Item([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743822)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCGroup Add([In, Optional, MarshalAs(UnmanagedType.Struct)] object Name);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743823)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCGroup GetOPCGroup([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743824)]
        public virtual extern void RemoveAll();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743825)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743826)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OPCGroup ConnectPublicGroup([In, MarshalAs(UnmanagedType.BStr)] string Name);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743827)]
        public virtual extern void RemovePublicGroup([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
    }
    
    /// <summary>
    /// Each property's getter and setter share one DispId because IDispatch tells get from put by
    /// the invoke kind, not by the id.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("28E68F94-8D75-11D1-8DC3-3C302A000000")]
    public interface OPCBrowser : IEnumerable
    {
        
        [DispId(1610743808)]
        int Organization { [DispId(1610743808)] get; }
        
        [DispId(1610743809)]
        string Filter { [DispId(1610743809)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(1610743809)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        
        [DispId(1610743811)]
        short DataType { [DispId(1610743811)] get; [DispId(1610743811)] [param: In] set; }
        
        /// <summary>
        /// AccessRights is an int, so OPCAccessRights values need a cast.
        /// `(int)OPCAccessRights.OPCReadable | (int)OPCAccessRights.OPCWritable` gives 3.
        /// </summary>
        [DispId(1610743813)]
        int AccessRights { [DispId(1610743813)] get; [DispId(1610743813)] [param: In] set; }
        
        [DispId(1610743815)]
        string CurrentPosition { [DispId(1610743815)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        
        [DispId(1610743816)]
        int Count { [DispId(1610743816)] get; }
        
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        
        [DispId(1610743818)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string Item([In, MarshalAs(UnmanagedType.Struct)] object ItemSpecifier);
        
        [DispId(1610743819)]
        void ShowBranches();
        
        /// <summary>
        /// Flat is an optional VARIANT, so it can be omitted from a C# call.
        /// </summary>
        [DispId(1610743820)]
        void ShowLeafs([In, Optional, MarshalAs(UnmanagedType.Struct)] object Flat);
        
        [DispId(1610743821)]
        void MoveUp();
        
        [DispId(1610743822)]
        void MoveToRoot();
        
        [DispId(1610743823)]
        void MoveDown([In, MarshalAs(UnmanagedType.BStr)] string Branch);
        
        /// <summary>
        /// Because Branches is passed by ref, the argument must be a variable declared as Array. A
        /// string[] has to be assigned to such a variable first.
        /// </summary>
        [DispId(1610743824)]
        void MoveTo([In] ref Array Branches);
        
        [DispId(1610743825)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetItemID([In, MarshalAs(UnmanagedType.BStr)] string Leaf);
        
        [DispId(1610743826)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetAccessPaths([In, MarshalAs(UnmanagedType.BStr)] string ItemID);
    }
    
    /// <summary>
    /// The two values occupy separate bits, but the enum has no Flags attribute. So a combined
    /// value of 3 cast back to OPCAccessRights prints as "3" from ToString.
    /// </summary>
    public enum OPCAccessRights
    {
        
        OPCReadable = 1,
        
        OPCWritable = 2,
    }
    
    /// <summary>
    /// Both values fit in a short, so casting them to short for SyncRead and AsyncRefresh keeps
    /// them intact.
    /// </summary>
    public enum OPCDataSource
    {
        
        OPCCache = 1,
        
        OPCDevice = 2,
    }
    
    /// <summary>
    /// The underlying type is int, so these values compare directly with error codes cast to int.
    /// OPCUnsupportedRate, OPCClamp and OPCInuse are positive while the rest are negative. Under
    /// the COM sign convention, where a negative code means failure, a sign test treats those three
    /// as non-failures.
    /// </summary>
    public enum OPCErrors
    {
        
        OPCInvalidHandle = -1073479679,
        
        OPCBadType = -1073479676,
        
        OPCPublic = -1073479675,
        
        OPCBadRights = -1073479674,
        
        OPCUnknownItemID = -1073479673,
        
        OPCInvalidItemID = -1073479672,
        
        OPCInvalidFilter = -1073479671,
        
        OPCUnknownPath = -1073479670,
        
        OPCRange = -1073479669,
        
        OPCDuplicateName = -1073479668,
        
        OPCUnsupportedRate = 262157,
        
        OPCClamp = 262158,
        
        OPCInuse = 262159,
        
        OPCInvalidConfig = -1073479664,
        
        OPCNotFound = -1073479663,
        
        OPCInvalidPID = -1073479165,
    }
}
#pragma warning restore 1591
