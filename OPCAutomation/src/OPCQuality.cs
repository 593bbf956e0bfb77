/*
 * Masking a quality with 0xC0 classifies it; for example, 0xC1 & 0xC0 gives Good.
 */
namespace OPCAutomation
{
    public enum OPCQuality
    {
        OPCQualityBad = 0,
        OPCQualityGood = 0xc0,
        OPCQualityMask = 0xc0,
        OPCQualityUncertain = 0x40
    }
}
