/*
 * Connects the USB display device to the page system and turns its knob and key events into page
 * navigation, playback commands and repaints. The constructor subscribes every handler before
 * starting the device. When the device reports a connection, the handler draws the splash image,
 * builds and registers the pages, focuses the status page and paints it. Press and turn reset the
 * sleep timer, let PageManager act, then paint the focused page. A display configuration change
 * repaints only while the status page is showing. Every handler shares the PageManager, the
 * DeviceManager and the provider.
 */
using System;
using Sellaza.Device.Coousb;
using Sellaza.Device.Coousb.Device;
using Sellaza.DisplayConfig;
using Sellaza.OledDalneLio.Enums;
using Sellaza.OledDalneLio.Pages;
using Sellaza.OledDalneLio.Pages.PageManagers;
using Sellaza.OledDalneLio.SysConfigInterface;
using System.Drawing;
using System.Diagnostics;
using Sellaza.PBDisplay.Enums;
using Sellaza.Log;
using Sellaza.PBDisplay.Properties;

namespace Sellaza.PBDisplay
{
    public class Linker
    {
        private static readonly ILog _log = LogManager.GetLog(typeof(Linker));
        public DeviceManager Devicemanager;
        public PageManager PageManager;
        public CreatePages CreatePages;
        public ISystemConfigProvider ConfigProvider;

        public Linker(ISystemConfigProvider provider)
        {
          
            ConfigProvider = provider;

            Devicemanager = new DeviceManager();
            CreatePages= new CreatePages();
            PageManager = new PageManager();

            //when device is connected then set the page here
            Devicemanager.DisplayDevice.IsConnected += InitializePage;
            Devicemanager.DisplayDevice.Pressed += Press;
            Devicemanager.DisplayDevice.Turned += Turn;
            Devicemanager.DisplayDevice.KeyPress += KeyPress;
            // Start comes last, after every handler is attached, so any event the device raises
            // once started already has a subscriber.
            Devicemanager.DisplayDevice.Start();
        }

        /// <summary>
        /// Key 1 maps to pause, 2 to previous, 3 to next, and any other index, 0 included, to play.
        /// LED index + 1 is then lit, so key 2 calls Last and lights LED 3.
        /// </summary>
        private void KeyPress(int index)
        {
            switch (index)
            {
                case 1:
                    ConfigProvider.Pause();
                    break;
                case 2:
                    ConfigProvider.Last();
                    break;
                case 3:
                    ConfigProvider.Next();
                    break;
                default:
                    ConfigProvider.Play();
                    break;
            }

            Devicemanager.DisplayDevice.SetDisplayLedOn((ushort)(index + 1));
        }

        private void InitializePage(object sender, EventArgs e)
        {
            // The splash is drawn first, then the pages are built; the final paint replaces the
            // splash with the focused page.
            DrawStartScreen();

            // Subscribed on connection, after which FocusedPage gets set, because
            // ChangedDisplayConfig reads FocusedPage.
            ConfigurationDialog.DisplayConfigChanged += ChangedDisplayConfig;

            // The device's DisplayType is the screen mode for every page; this call also sets
            // FocusedPage, which the next line paints.
            CreatePageDictionary(ConfigProvider, Devicemanager.DisplayDevice, PageManager,Devicemanager.DisplayDevice.DisplayType);

            Devicemanager.DisplayDevice.DrawOnScreen(PageManager.FocusedPage.Paint());         
        }

        private void ChangedDisplayConfig(object sender, EventArgs e)
        {
            // Called on every change, before the status-page check, so it runs even when no
            // repaint follows.
            ConfigProvider.GetAllOutputInfos();
            //if current page is statusPage redraw it
            if (PageManager.FocusedPage.GetType() != typeof (StatusPage))
                return;
            // Only reached when the focused page's type is exactly StatusPage, so a subclass would
            // not match; the painted image is disposed once drawn.
            using (var image = PageManager.FocusedPage.Paint())
            {
                Devicemanager.DisplayDevice.DrawOnScreen(image);
            }
        }

        //draw start screen
        public void DrawStartScreen()
        {
            // Works on a copy of the resource image. In 256x64 mode it is scaled to 200x64 and
            // drawn at x = 28, which centres it, since (256 - 200) / 2 = 28.
            var img = new Bitmap(Resources.dalnelio);

            if (Devicemanager.DisplayDevice.DisplayType == (int)ScreenModeEnum.ScreenMode256x64)
            {
                //变换图片的尺寸
                var newBitmap = new Bitmap(256, 64);
                using (var target = Graphics.FromImage(newBitmap))
                {
                    target.DrawImage(img, 28, 0, 200, 64);
                    // img now points at the scaled canvas, so that canvas is what gets drawn and
                    // disposed below.
                    img = newBitmap;
                }
            }

            Devicemanager.DisplayDevice.DrawOnScreen(img);
            img.Dispose();
        }

        //draw shutdown screen
        public void DrawShutdownScreen()
        {
            // Same scaling and centring as the start screen, using the shutdown image.
            var img = new Bitmap(Resources.pb_system_shutdown);

            if (Devicemanager.DisplayDevice.DisplayType == (int)ScreenModeEnum.ScreenMode256x64)
            {
                //变换图片的尺寸
                var newBitmap = new Bitmap(256, 64);
                using (var target = Graphics.FromImage(newBitmap))
                {
                    target.DrawImage(img, 28, 0, 200, 64);
                    img = newBitmap;
                }
            }

            Devicemanager.DisplayDevice.DrawOnScreen(img);
            img.Dispose();
        }


        private void Press()
        {
            //reset sleepTimer
            ConfigProvider.RestartTimer();

            PageManager.Press();  //make sure paint current page.
            // Painted after PageManager.Press, so if the press moved focus, the new page is the
            // one drawn.
            using (var image = PageManager.FocusedPage.Paint())
            {
                Devicemanager.DisplayDevice.DrawOnScreen(image);
            }
        }

        private void Turn(int delta)
        {
            //reset sleepTimer
            ConfigProvider.RestartTimer();

            // Each unit of delta is one navigation step: positive moves right, negative moves
            // left, and every pass paints. A failed step sets delta to 0, which still paints once
            // before the loop ends. For delta 3 with every step succeeding, that gives three moves
            // and three paints. For delta -2 with the first left move failing, it gives no moves
            // and one paint.
            var stopWatch = new Stopwatch();
            while (delta != 0)
            {
                if (delta > 0)
                {
                    if (!PageManager.RightNavigation())
                        delta = 0;
                    else
                        delta--;
                }
                else
                {
                    if (!PageManager.LeftNavigation())
                        delta = 0;
                    else
                        delta++;
                }
                // Times painting and the transfer to the device separately for the trace log.
                stopWatch.Restart();

                using (var image = PageManager.FocusedPage.Paint())
                {
                    _log.Trace("PaintTime {0}", stopWatch.ElapsedMilliseconds);
                    stopWatch.Restart();
                    Devicemanager.DisplayDevice.DrawOnScreen(image);
                    _log.Trace("Drawtime {0}", stopWatch.ElapsedMilliseconds);
                }
            }
        }

       /// <summary>
       /// According to the configuration file to set the page
       /// </summary>
       /// <param name="provider">config file provider</param>
       /// <param name="device">display device </param>
       /// <param name="pageManager">pagemanager</param>
       /// <param name="screenMode">type of display device,it can be 1 or 2, 1 is oled_128x64, 2:vfd_256x64 </param>
        public void CreatePageDictionary(ISystemConfigProvider provider, DisplayDevice device,PageManager pageManager, int screenMode)
        {
            //add mainMenuPage
            var mainMenuPage = CreatePages.CreateMainMenuPage(pageManager, screenMode);
            pageManager.AddPages(PageListEnum.MainMenuPage.ToString(), mainMenuPage);

            //add statusPage
            var statusPage = CreatePages.CreateStatusPage(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.StatusPage.ToString(), statusPage);

            //add networkPage
            var networkPage = CreatePages.CreateNetworkManager(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.NetworkMenuPage.ToString(), networkPage);

            //add playback
            var playbackPage = CreatePages.CreatePlaybackPage(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.PlayBackMenuPage.ToString(), playbackPage);

            //add output
            var outputManager = CreatePages.CreateOutPutManager(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.OutputMenuPage.ToString(), outputManager);

            //add mode
            var modePage = CreatePages.CreateModeManager(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.ModeMenuPage.ToString(), modePage);

            //add pattern
            var patternPage = CreatePages.CreatePatternPage(provider, screenMode, pageManager);
            pageManager.AddPages(PageListEnum.PatternPage.ToString(), patternPage);

            //add restart page
            var shutdownPage = CreatePages.CreateRestartMenuPage(provider, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.RestartPage.ToString(), shutdownPage);

            //add display page
            var displayPage = CreatePages.CreateDisplayPage(device, pageManager, screenMode);
            pageManager.AddPages(PageListEnum.DisplayPage.ToString(), displayPage);

            // Focus is set last, after all nine pages are registered, so the status page is the
            // first page shown after connection.
            pageManager.FocusedPage = pageManager.GetPage(PageListEnum.StatusPage.ToString());
        }
    }
}
