/*
 * Holds the fixed counts that the menus and pages are built around: entries in the main, status
 * and reset menus, items per scrolling or paged menu, and controls on each settings page, plus a
 * font family name. Each value is a private const exposed through a get-only static property, so
 * callers can't change it and nothing here recomputes it from the enums or pages it describes.
 */
namespace Sellaza.OledDalneLio.Constants
{
    internal class MenuCount
    {
        private const string _fontFamily = "Arial Unicode MS";

        /// <summary>
        /// Equals the nine members of PBMainMenuEnum; being a const, it does not follow that enum
        /// if members are added or removed.
        /// </summary>
        private const int _mainMenuCount = 9;

        /// <summary>
        /// Equals the ten members of SatusPageEnum and, like the main menu count, is not derived
        /// from the enum.
        /// </summary>
        private const int _statusMenuCount = 10;

        private const int _resetMenuCount = 3;

        /// <summary>
        /// Three; in the screen classes, three ScrollMenuButtonWidth buttons take 171 of 200 px and
        /// 186 of 256 px.
        /// </summary>
        private const int _scrollMenuItemCount = 3;

        /// <summary>
        /// At two per page, nine entries would need five pages, with one item on the last.
        /// </summary>
        private const int _menuItemPerPage = 2;

        private const int _patternPageControlCount = 4;

        private const int _networkSetupPageControlCount = 5;

        private const int _dnsGatewayPageControlCount = 3;

        private const int _networkPageControlCount = 9;

        private const int _PlayBackPageControlCount = 8;

        private const int _modeSetupPageControlCount = 5;

        private const int _outputPageControlCount = 12;

        private const int _outputFirstPageItemCount = 4;

        private const int _displayPageItemCount = 3;

        private const int _networkSummaryPageButtonCount = 4;

        private const int _networkSummaryPageLabelCount = 8;

        /// <summary>
        /// Static getters on a non-static class, read as MenuCount.MainMenuCount without creating
        /// an instance.
        /// </summary>
        public static int MainMenuCount
        {
            get
            {
                return _mainMenuCount;
            }
        }

        public static int StatusMenuCount
        {
            get
            {
                return _statusMenuCount;
            }
        }

        public static int MenuItemPerPage
        {
            get
            {
                return _menuItemPerPage;
            }
        }

        public static int PatternPageControlCount
        {
            get
            {
                return _patternPageControlCount;
            }
        }

        public static int NetworkPageControlCount
        {
            get
            {
                return _networkPageControlCount;
            }
        }

        public static int PlayBackPageControlCount
        {
            get
            {
                return _PlayBackPageControlCount;
            }
        }

        public static int ResetMenuCount
        {
            get
            {
                return _resetMenuCount;
            }
        }

        public static int ScrollMenuItemCount
        {
            get
            {
                return _scrollMenuItemCount;
            }
        }

        public static int OutputPageControlCount
        {
            get
            {
                return _outputPageControlCount;
            }
        }

        public static int NetworkSetupPageControlCount
        {
            get
            {
                return _networkSetupPageControlCount;
            }
        }

        public static int DnsGatewayPageControlCount
        {
            get
            {
                return _dnsGatewayPageControlCount;
            }
        }

        public static int NetworkSummaryPageButtonCount
        {
            get
            {
                return _networkSummaryPageButtonCount;
            }
        }

        public static int NetworkSummaryPageLabelCount
        {
            get
            {
                return _networkSummaryPageLabelCount;
            }
        }

        public static int DisplayPageItemCount
        {
            get
            {
                return _displayPageItemCount;
            }
        }

        public static int ModeSetupPageControlCount
        {
            get
            {
                return _modeSetupPageControlCount;
            }
        }

        public static string FontFamily
        {
            get
            {
                return _fontFamily;
            }
        }
    }
}
