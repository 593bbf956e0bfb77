/*
 * These are the low two quality bits: 0xC1 & 3 gives 1, OPCLimitLow.
 */
namespace OPCAutomation
{
    public enum OPCQualityLimits
    {
        OPCLimitConst = 3,
        OPCLimitHigh = 2,
        OPCLimitLow = 1,
        OPCLimitMask = 3,
        OPCLimitOk = 0
    }
}
