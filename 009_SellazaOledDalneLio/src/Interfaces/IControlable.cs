/*
 * Input contract for left, right and press, with enter and leave hooks.
 */
namespace Sellaza.OledDalneLio.Interfaces
{
    public interface IControlable
    {
        bool RightNavigation();

        bool LeftNavigation();

        bool Press();

        void OnEnter();

        void OnLeave();
    }
}
