/*
 * Lists Windows releases from Windows 2000 to Windows 8.1.
 */
namespace Sellaza.PBDisplay.Enum
{
    //定义windows版本的枚举类型
    public enum WindowsVersionEnum
    {
        Win2000,  //win2000版
        WinXP,
        WinVista,
        Win7,
        Win8,
        Win8_1
    }
}
