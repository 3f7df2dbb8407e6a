/*
 * Ten status rows numbered 0 to 9, matching MenuCount.StatusMenuCount.
 */
namespace Sellaza.OledDalneLio.Enums
{
    internal enum SatusPageEnum
    {
        Lan1,

        Lan2,

        Lan3,

        Lan4,

        SerialNo,

        OutPut1,

        OutPut2,

        OutPut3,

        OutPut4,

        DiskSize
    }
}
