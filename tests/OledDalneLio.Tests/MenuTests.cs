using System;
using System.Drawing;
using Sellaza.Device.Coousb;
using Sellaza.OledDalneLio.Controls;
using Sellaza.OledDalneLio.Pages.PageManagers;
using Sellaza.PBDisplay;
using Sellaza.PBDisplay.Enums;
using Xunit;

namespace OledDalneLio.Tests
{
    public class MenuTests
    {
        private readonly TestProvider _provider = new TestProvider();
        private readonly PageManager _pages = new PageManager();

        /// <summary>The pages as the Linker registers them, status page focused.</summary>
        public MenuTests()
        {
            var create = new CreatePages();
            _pages.AddPages(nameof(PageListEnum.MainMenuPage), create.CreateMainMenuPage(_pages, 1));
            _pages.AddPages(nameof(PageListEnum.StatusPage), create.CreateStatusPage(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.NetworkMenuPage), create.CreateNetworkManager(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.PlayBackMenuPage), create.CreatePlaybackPage(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.OutputMenuPage), create.CreateOutPutManager(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.ModeMenuPage), create.CreateModeManager(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.PatternPage), create.CreatePatternPage(_provider, 1, _pages));
            _pages.AddPages(nameof(PageListEnum.RestartPage), create.CreateRestartMenuPage(_provider, _pages, 1));
            _pages.AddPages(nameof(PageListEnum.DisplayPage), create.CreateDisplayPage(new DeviceManager().DisplayDevice, _pages, 1));
            _pages.FocusedPage = _pages.GetPage(nameof(PageListEnum.StatusPage));
        }

        /// <summary>Panel steps, each followed by a repaint as on the panel: "p" pushes the encoder, a number turns it (positive right).</summary>
        private void Do(params string[] steps)
        {
            foreach (var step in steps)
            {
                var turn = step == "p" ? 0 : int.Parse(step);
                if (step == "p")
                    _pages.Press();
                for (var i = 0; i < turn; i++)
                    _pages.RightNavigation();
                for (var i = 0; i > turn; i--)
                    _pages.LeftNavigation();
                using (var frame = _pages.FocusedPage.Paint())
                    Assert.Equal(200 * 64, frame.Width * frame.Height);
            }
        }

        private static bool SameRegion(Bitmap a, Bitmap b, Rectangle region)
        {
            for (var y = region.Top; y < region.Bottom; y++)
                for (var x = region.Left; x < region.Right; x++)
                    if (a.GetPixel(x, y).ToArgb() != b.GetPixel(x, y).ToArgb())
                        return false;
            return true;
        }

        /// <summary>The status page as it should look: labels in two columns of five rows.</summary>
        private static Bitmap Expected(params string[] texts)
        {
            var bitmap = new Bitmap(200, 64);
            using (var g = Graphics.FromImage(bitmap))
            using (var font = new Font("Arial Unicode MS", 7))
            {
                var format = new StringFormat { Alignment = StringAlignment.Near, LineAlignment = StringAlignment.Near };
                for (var i = 0; i < texts.Length; i++)
                    new PbLabel(texts[i]).Draw(g, Pens.White, font, format, i < 5 ? 0 : 94, i % 5 * 12 + 2, 115, 12);
            }
            return bitmap;
        }

        [Fact]
        public void StatusPageShowsTheProvidersAdaptersAndOutputs()
        {
            using (var frame = _pages.FocusedPage.Paint())
            using (var expected = Expected("Lan1:10.0.0.5", "Lan2:192.168.1.20", "Lan3:", "Lan4:172.16.0.9", "PB-HOST",
                "Out1:1920x1080@60p", "Out2:1280x720@50p", "Out3:DISABLED", "Out4:DISABLED", "Disk:512GB"))
                Assert.True(SameRegion(frame, expected, new Rectangle(0, 0, 200, 64)));

            _provider.Mode = "2x 1920x1080@60p";
            using (var frame = _pages.FocusedPage.Paint())
            using (var expected = Expected("Lan1:10.0.0.5", "Lan2:192.168.1.20", "Lan3:", "Lan4:172.16.0.9", "PB-HOST",
                "All Output", "2x 1920x1080@60p", "In Mosaic Mode", "", "Disk:512GB"))
                Assert.True(SameRegion(frame, expected, new Rectangle(94, 0, 106, 64)));
        }

        [Fact]
        public void TurningAndPushingReachesAMainMenuPageAndBack()
        {
            var mainMenu = _pages.GetPage(nameof(PageListEnum.MainMenuPage));
            Do("p");
            Assert.Same(mainMenu, _pages.FocusedPage);
            Do("3", "p");
            Assert.Same(_pages.GetPage(nameof(PageListEnum.PatternPage)), _pages.FocusedPage);
            // The back button is left of the first control.
            Do("-1", "p");
            Assert.Same(mainMenu, _pages.FocusedPage);
            Do("-8", "7", "p");
            Assert.Same(_pages.GetPage(nameof(PageListEnum.DisplayPage)), _pages.FocusedPage);
        }

        [Fact]
        public void SavingANetworkSetupHandsTheProviderTheEnteredAddress()
        {
            // Status, main menu, NETWORK, LAN1; past STATIC and DHCP to the address; first octet
            // up by one, the other three kept; past the mask to SAVE.
            Do("p", "1", "p", "p", "2", "p", "1", "p", "p", "p", "p", "2", "p");
            var saved = Assert.Single(_provider.Saved);
            Assert.Equal("Lan1", saved.AdapterName);
            Assert.Equal("11.0.0.5", saved.Ipaddress.ToString());
            Assert.False(saved.IsDHCP);
            Assert.Equal("255.255.255.0", saved.SubnetMask.ToString());

            // Editing LAN2 leaves the saved LAN1 setting as it was.
            Do("1", "p", "2", "p", "1", "p", "p", "p", "p");
            Assert.Equal("11.0.0.5", _provider.NetworkInfos[0].Ipaddress.ToString());
            Assert.Equal("Lan1", _provider.NetworkInfos[0].AdapterName);
        }

        [Fact]
        public void SavingOnlyAMasterOrMosaicChoiceHandsItToTheProvider()
        {
            // Status, main menu, MODE, SETUP; past version and domain to CLIENT, MASTER chosen,
            // on to SAVE.
            Do("p", "4", "p", "2", "p", "3", "p", "1", "p");
            Assert.True(_provider.SavedMode.IsMaster);

            // Back to the main menu, OUTPUT, SETUP; past the resolution to MOSAIC, chosen, on to SET.
            Do("-1", "p", "-2", "p", "p", "1", "p", "2", "p");
            Assert.True(_provider.Mosaic);
            Assert.Equal("1x 1920x1080@60p", _provider.Mode);
        }
    }
}
