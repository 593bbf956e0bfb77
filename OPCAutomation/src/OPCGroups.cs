namespace OPCAutomation
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the group collection; its members are those of IOPCGroups.
    /// </summary>
    [ComImport, Guid("28E68F95-8D75-11D1-8DC3-3C302A000000"), CoClass(typeof(OPCGroupsClass))]
    public interface OPCGroups : IOPCGroups
    {
    }

    public partial class OPCGroupsClass
    {
        public virtual extern event DIOPCGroupsEvent_GlobalDataChangeEventHandler GlobalDataChange;
    }
}
