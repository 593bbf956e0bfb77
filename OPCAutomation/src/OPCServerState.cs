/*
 * Server state codes: running is 1 and disconnected is 6.
 */
namespace OPCAutomation
{
    public enum OPCServerState
    {
        OPCDisconnected = 6,
        OPCFailed = 2,
        OPCNoconfig = 3,
        OPCRunning = 1,
        OPCSuspended = 4,
        OPCTest = 5
    }
}
