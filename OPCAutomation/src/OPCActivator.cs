namespace OPCAutomation
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the activator; its member is IOPCActivator's Attach.
    /// </summary>
    [ComImport, Guid("860A4800-46A4-478B-A776-7F3A019369E3"), CoClass(typeof(OPCActivatorClass))]
    public interface OPCActivator : IOPCActivator
    {
    }
}
