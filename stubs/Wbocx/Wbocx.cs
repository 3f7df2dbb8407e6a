// Stand-in for the WindowBlinds skinning ActiveX control (WBOCX) and the skinning wrapper over it.
// Skinning only: no skin engine exists here, so every method does nothing and never throws.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxWBOCXLib
{
    /// <summary>The skin control that 013 and 021 add to their main forms.</summary>
    public class AxWbocx : Control, ISupportInitialize
    {
        /// <summary>Saved control state of the designer; kept, never read.</summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public void SetWbHelp2Loc(string path) { }
        public void SetRootPathStr(string path) { }
        public void LoadUIS(string uisFile) { }
        public void UxThemeEmulation(bool enable) { }
        public void ForceSystemColours(bool force) { }
        public void SetVersionExpected(int version) { }
        public void SkinAllThreads() { }
        public void InitWB() { }
        public void DoWindow(IntPtr hwnd) { }
    }
}

namespace Sellaza.Interop.Wbocx
{
    /// <summary>The skinning helper that 018 applies at start.</summary>
    public class Skinning
    {
        public void Apply(int mode, string skinName) { }
    }
}
