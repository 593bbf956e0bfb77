/*
 * OPCStatusMask 0xFC keeps the quality bits along with the status bits. For example, 0x44 & 0xC0
 * is 0x40, so OPCStatusLastUsable is Uncertain.
 */
namespace OPCAutomation
{
    public enum OPCQualityStatus
    {
        OPCStatusCommFailure = 0x18,
        OPCStatusConfigError = 4,
        OPCStatusDeviceFailure = 12,
        OPCStatusEGUExceeded = 0x54,
        OPCStatusLastKnown = 20,
        OPCStatusLastUsable = 0x44,
        OPCStatusLocalOverride = 0xd8,
        OPCStatusMask = 0xfc,
        OPCStatusNotConnected = 8,
        OPCStatusOutOfService = 0x1c,
        OPCStatusSensorCal = 80,
        OPCStatusSensorFailure = 0x10,
        OPCStatusSubNormal = 0x58
    }
}
