/*
 * Three navigation outcomes, back, select and cancel, valued 0, 1 and 2.
 */
namespace Sellaza.OledDalneLio.Enums
{
    public enum Nav
    {
        back,

        select,

        cancel
    }
}
