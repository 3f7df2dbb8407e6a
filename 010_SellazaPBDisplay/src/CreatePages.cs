/*
 * Builds each menu page for the front-panel display and wires its actions as Func<bool> callbacks.
 * Navigation callbacks call pageManager.SetFocusedPage with a PageListEnum name turned into a
 * string, so they only reach a page if Linker.CreatePageDictionary registered one under that same
 * name. Every page but the main menu gets a callback back to MainMenuPage. Save, reset, start,
 * close and playback actions are forwarded to the ISystemConfigProvider. The lambdas capture
 * pageManager and provider and look nothing up until a page invokes them, so the pages can be
 * built and registered in any order before focus moves.
 */
using System.Collections.Generic;
using Sellaza.OledDalneLio.Pages;
using Sellaza.OledDalneLio.SysConfigInterface;
using Sellaza.PBDisplay.Enums;
using Sellaza.OledDalneLio.Pages.PageManagers;
using Sellaza.Device.Coousb.Device;

namespace Sellaza.PBDisplay
{
    public class CreatePages
    {
        public MainMenuPage CreateMainMenuPage(PageManager pageManager, int screenMode)
        {
            const string name = "MAIN MENU";
            // Each key is a menu label and each value moves focus to the page registered under the
            // matching PageListEnum name; the SYSTEM label leads to the page registered as
            // RestartPage.
            var operationDictionary = new Dictionary<string, System.Func<bool>>
             {
                    {"STATUS", new System.Func<bool>(() =>
                        {
                          return pageManager.SetFocusedPage(PageListEnum.StatusPage.ToString());
                        }) },
                    { "NETWORK", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.NetworkMenuPage.ToString());
                      }) },
                    { "OUTPUT", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.OutputMenuPage.ToString());
                      }) },
                    { "PATTERN", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.PatternPage.ToString());
                      }) },
                    { "MODE", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.ModeMenuPage.ToString());
                      }) },
                    { "SYSTEM", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.RestartPage.ToString());
                      }) },
                    { "PLAYBACK", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.PlayBackMenuPage.ToString());
                      }) },
                    { "DISPLAY", new System.Func<bool>(() =>
                      {
                          return pageManager.SetFocusedPage(PageListEnum.DisplayPage.ToString());
                      }) }
             };
            return new MainMenuPage(screenMode, name, operationDictionary);
        }

       public StatusPage CreateStatusPage(ISystemConfigProvider provider, PageManager pageManager, int screenMode)
        {
            // Labels of the status child entries, passed to StatusPage in this order.
            var statusChildPageList = new[]
            {
                "LAN1",
                "LAN2",
                "LAN3",
                "LAN4",
                "SERIALNO",
                "OUT1",
                "OUT2",
                "OUT3",
                "OUT4",
                "DISKSIZE",
            };
            return new StatusPage(provider,screenMode,statusChildPageList, new System.Func<bool>(() =>
                {
                    return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
                }));
        }

        public NetworkManager CreateNetworkManager(ISystemConfigProvider provider, PageManager pageManager, int screenMode)
        {
            // The first callback returns to the main menu and the second saves the network
            // settings.
            return new NetworkManager(provider, screenMode, new System.Func<bool>(() =>
            {
                return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
            }),new System.Func<bool>(() =>
            {
                // Reads provider.CurrNetworkInfo when the save runs, not when the page is built,
                // so whatever that property holds at save time is what gets written.
                return provider.SaveNetworkConfig(provider.CurrNetworkInfo);
            }));
        }

        public OutputManager CreateOutPutManager(ISystemConfigProvider provider, PageManager pageManager, int screenMode)
        {
            // Save and reset are passed as method groups bound to this provider, the same instance
            // given as the first argument.
            return new OutputManager(provider, screenMode, new System.Func<bool>(() =>
            {
                return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
            }), provider.SaveOutputConfig, provider.ResetOutput);
        }

        public ModeManager CreateModeManager(ISystemConfigProvider provider, PageManager pageManager, int screenMode)
        {
            // Start and close are passed straight through as provider methods; the save lambda
            // reads provider.CurModeInfo at call time, as the network save does.
            return new ModeManager(provider, screenMode, provider.StartPandoraBox, provider.ClosePandoraBox, new System.Func<bool>(() =>
            {
                return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
            }), new System.Func<bool>(() =>
            {
                return provider.SaveModeConfig(provider.CurModeInfo);
            }));
        }

        public PlaybackPage CreatePlaybackPage(ISystemConfigProvider provider, PageManager pageManager, int screenMode)
        {
            const string playbackChildPageName = "PLAYBACK";
            const string gotoTimeName = "GOTO TIME";
            const string gotoCueName = "GOTO CUE";

            // The transport controls are the same provider methods that Linker.KeyPress calls for
            // the hardware keys, so the page and the keys act through one provider.
            return new PlaybackPage(provider,screenMode, playbackChildPageName, gotoTimeName, gotoCueName,provider.Play,provider.Pause,provider.Stop,provider.Next,provider.Last,new System.Func<bool>(()=>
                {
                    return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
                }));
        }

        /// <summary>
        /// Takes screenMode before pageManager, unlike the other factory methods in this class.
        /// </summary>
        public PatternPage CreatePatternPage(ISystemConfigProvider provider, int screenMode, PageManager pageManager)
        {
            const string patternPageName = "PATTERN";
            return new PatternPage(provider, screenMode, patternPageName, new System.Func<bool>(()=>
                {
                    return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
                }));
        }

        public MenuPage CreateRestartMenuPage(ISystemConfigProvider config, PageManager pageManager, int screenMode)
        {
            const string name = "SYSTEM";
            var operationDictionary = new Dictionary<string, System.Func<bool>>
                {
                    { "SHUTDOWN", new System.Func<bool>(config.ShutdownSystem)},
                    { "RESTART", new System.Func<bool>(config.RestartSystem)}
                };

            return new MenuPage(screenMode, name,new System.Func<bool>(() =>
            {
                return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
            }), operationDictionary);
        }

        public DisplayPage CreateDisplayPage(DisplayDevice device , PageManager pageManager, int screenMode)
        {
            // A new settings object per call, starting at brightness 50 and contrast 30; the save
            // lambda captures this same object, so SetDisplaySettings sends whatever values it
            // holds when the save runs.
            IDisplaySettings config = new Providers.DisplaySettingProvider(device);
            const string name = "DISPLAY";
            const string brightness = "BRIGHTNESS";
            return new DisplayPage(config, screenMode, name, brightness, new System.Func<bool>(() =>
                {
                    return pageManager.SetFocusedPage(PageListEnum.MainMenuPage.ToString());
                }), new System.Func<bool>(() =>
                {
                    return config.SetDisplaySettings();
                }));
        }
    }
}
