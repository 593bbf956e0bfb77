/*
 * Names the flat and hierarchical namespace layouts by their numeric codes.
 */
namespace OPCAutomation
{
    public enum OPCNamespaceTypes
    {
        OPCFlat = 2,
        OPCHierarchical = 1
    }
}
