namespace Sellaza.OledDalneLio.Pages.PageManagers {
    using System.Collections.Generic;
    using Interfaces;
    using LayoutSpec;
    using Label = Controls.PbLabel;

    /// <summary>
    /// Page manager.
    /// </summary>
    public class PageManager {

        /// <summary>
        /// A public field with no reads or writes in this class.
        /// </summary>
        public string FocusedPageSelectedValue;
        /// <summary>
        /// Gets the focused page.
        /// </summary>
        /// <value>The focused page.</value>
        public IPage FocusedPage { get; set; }
        /// <summary>
        /// Gets the page list.
        /// </summary>
        /// <value>The page list.</value>
        internal Dictionary<string, IPage> PageList { get; set; }

        /// <summary>
        /// PageManager keeps track on with IPage to display.
        /// </summary>
        private Dictionary<string, IPage> _pageDictionary;

        /// <summary>
        /// The system configuration.
        /// </summary>
        public SystemConfiguration SystemConfiguration;

        /// <summary>
        /// Initializes a new instance of the <see cref="PageManager"/> class.
        /// </summary>
        public PageManager() {
            // This constructor leaves FocusedPage null; SetFocusedPage calls ResetPage on it and
            // would throw until it is set.
            SystemConfiguration = new SystemConfiguration();
            _pageDictionary = new Dictionary<string, IPage>();
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="PageManager"/> class.
        /// </summary>
        /// <param name="dictionary">Dictionary.</param>
        public PageManager(Dictionary<string, IPage> dictionary) {
            // This overload does not create a SystemConfiguration, so that field stays null.
            _pageDictionary = dictionary;
        }
        /// <summary>
        /// Sets the focused page.
        /// </summary>
        /// <returns><c>true</c>, if focused page was set, <c>false</c> otherwise.</returns>
        /// <param name="pageName">Page name.</param>
        public bool SetFocusedPage(string pageName) {
            // An unknown name returns false and leaves the current page in place.
            if (_pageDictionary.ContainsKey(pageName)) {
                // Resets the page being left, so it reopens at its top menu next time.
                FocusedPage.ResetPage();
                FocusedPage = _pageDictionary[pageName];
                return true;
            }
            return false;
        }

        /// <summary>
        /// Adds the pages.
        /// </summary>
        /// <param name="key">Key.</param>
        /// <param name="page">Page.</param>
        public void AddPages(string key, IPage page) {
            // If the key already exists, the first registration is kept and the new page is
            // silently ignored.
            if (_pageDictionary.ContainsKey(key))
                return;
            _pageDictionary.Add(key, page);
        }

        /// <summary>
        /// Gets the page.
        /// </summary>
        /// <returns>The page.</returns>
        /// <param name="key">Key.</param>
        public IPage GetPage(string key) {
            // Returns null for an unknown key instead of throwing.
            return _pageDictionary.TryGetValue(key, out var page) ? page : null;
        }

        /// <summary>
        /// Lefts the navigation.
        /// </summary>
        /// <returns><c>true</c>, if navigation was lefted, <c>false</c> otherwise.</returns>
        public bool LeftNavigation() {
            return FocusedPage.LeftNavigation();
        }
        /// <summary>
        /// Rights the navigation.
        /// </summary>
        /// <returns><c>true</c>, if navigation was righted, <c>false</c> otherwise.</returns>
        public bool RightNavigation() {
            return FocusedPage.RightNavigation();
        }
        
        /// <summary>
        /// Presss the event handler.
        /// </summary>
        /// <returns>The result of the focused page's press.</returns>
        public bool Press() {
            return FocusedPage.Press();
        }
    }
}
