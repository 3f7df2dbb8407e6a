// Stand-in for Managed DirectX 1.1 (Microsoft.DirectX.Direct3D), of which 021 reads only the first
// adapter's description. The adapters are the display devices Linux lists under /sys/class/drm
// (card0, card1 ...), described by their kernel driver and PCI id; a system without one (a virtual
// X server) has a single "Software Adapter".
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Microsoft.DirectX.Direct3D
{
    public class AdapterInformation
    {
        internal AdapterInformation(string description) { Description = description; }
        public string Description { get; }
    }

    public class AdapterDetails
    {
        internal AdapterDetails(string description) { Information = new AdapterInformation(description); }
        public AdapterInformation Information { get; }
    }

    public class AdapterListCollection
    {
        private readonly List<AdapterDetails> adapters = new List<AdapterDetails>();

        internal AdapterListCollection()
        {
            const string drm = "/sys/class/drm";
            if (Directory.Exists(drm))
                foreach (var card in Directory.GetDirectories(drm, "card*").Where(d => !Path.GetFileName(d).Contains("-")).OrderBy(d => d))
                {
                    var uevent = Path.Combine(card, "device", "uevent");
                    if (!File.Exists(uevent)) continue;
                    var keys = File.ReadAllLines(uevent).Select(l => l.Split(new[] { '=' }, 2)).Where(p => p.Length == 2).ToDictionary(p => p[0], p => p[1]);
                    keys.TryGetValue("DRIVER", out var driver);
                    keys.TryGetValue("PCI_ID", out var pci);
                    adapters.Add(new AdapterDetails(((driver ?? "Display Adapter") + (pci != null ? " (" + pci + ")" : "")).Trim()));
                }
            if (adapters.Count == 0)
                adapters.Add(new AdapterDetails("Software Adapter"));
        }

        public int Count => adapters.Count;
        public AdapterDetails this[int index] => adapters[index];
    }

    public static class Manager
    {
        public static AdapterListCollection Adapters { get; } = new AdapterListCollection();
    }
}
