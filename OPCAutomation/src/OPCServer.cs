namespace OPCAutomation
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: New OPCServer() creates the class that CoClass names. It adds to
    /// IOPCAutoServer only its default member, OPCGroups.
    /// </summary>
    // No COM here, so New OPCServer() makes the stand-in server of stubs/OPCServer.
    [ComImport, Guid("28E68F92-8D75-11D1-8DC3-3C302A000000"), CoClass(typeof(StandInServer))]
    public interface OPCServer : IOPCAutoServer
    {
        [DispId(0)]
        OPCGroups OPCGroups { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    public partial class OPCServerClass
    {
        [DispId(0)]
        public virtual extern OPCGroups OPCGroups { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        public virtual extern event DIOPCServerEvent_ServerShutDownEventHandler ServerShutDown;
    }
}
