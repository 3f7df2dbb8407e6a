// Stand-in for WMI (System.Management), which Mono does not implement. It answers the classes the
// programs query from what Linux offers: Win32_NetworkAdapterConfiguration from
// System.Net.NetworkInformation, Win32_BaseBoard and Win32_ComputerSystem from /sys/class/dmi/id.
// Methods (e.g. Win32_ComputerSystem.Rename) are OS actions: they are recorded in $PB_STUB_LOG, not run.
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text.RegularExpressions;

namespace System.Management
{
    public class ManagementPath
    {
        public ManagementPath() { }
        public ManagementPath(string path) { Path = path; }
        public string Server { get; set; }
        public string NamespacePath { get; set; }
        public string RelativePath { get; set; }
        public string Path
        {
            get { return NamespacePath == null ? RelativePath : NamespacePath + ":" + RelativePath; }
            // Splits at the first ':' only, and a string without one becomes all RelativePath; a
            // leading \\server part stays inside NamespacePath and Server is never set here,
            // unlike System.Management, which parses the server name into Server.
            set { int i = value.IndexOf(':'); NamespacePath = i < 0 ? null : value.Substring(0, i); RelativePath = value.Substring(i + 1); }
        }
        /// <summary>The class part of RelativePath ("Win32_ComputerSystem.Name='X'" gives Win32_ComputerSystem).</summary>
        public string ClassName { get { return (RelativePath ?? "").Split('.')[0]; } }
    }

    public class ManagementScope
    {
        public ManagementScope(string path) { Path = new ManagementPath(path); }
        public ManagementPath Path { get; set; }
    }

    public class ObjectQuery
    {
        public ObjectQuery(string query) { QueryString = query; }
        public string QueryString { get; set; }
    }

    public class SelectQuery : ObjectQuery
    {
        public SelectQuery(string query) : base(query) { }
    }

    public class ManagementBaseObject
    {
        internal readonly Dictionary<string, object> Properties = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        public object this[string propertyName]
        {
            // A property the object lacks reads as null here and the setter adds any name, whereas
            // System.Management throws ManagementException for a property the object does not
            // have.
            get { object v; return Properties.TryGetValue(propertyName, out v) ? v : null; }
            set { Properties[propertyName] = value; }
        }
    }

    public class ManagementObject : ManagementBaseObject
    {
        public ManagementObject(string path) : this(new ManagementPath(path)) { }
        public ManagementObject(ManagementPath path) { Path = path; }
        public ManagementPath Path { get; set; }

        public object InvokeMethod(string methodName, object[] args)
        {
            string log = Environment.GetEnvironmentVariable("PB_STUB_LOG");
            if (!string.IsNullOrEmpty(log))
                File.AppendAllText(log, "wmi " + (Path != null ? Path.RelativePath : "") + " " + methodName + " " +
                    string.Join(" ", (args ?? new object[0]).Select(a => Convert.ToString(a))) + Environment.NewLine);
            // Returns 0u for any method and never writes out-parameters back into args, whereas
            // WMI runs the method, returns its ReturnValue and fills the out-parameters.
            return 0u;
        }
    }

    public class ManagementClass : ManagementObject
    {
        public ManagementClass(string path) : base(path) { }
        public ManagementObjectCollection GetInstances() { return new ManagementObjectCollection(Wmi.Instances(Path.ClassName)); }
    }

    public class ManagementObjectCollection : ICollection, IDisposable
    {
        private readonly List<ManagementObject> items;
        internal ManagementObjectCollection(List<ManagementObject> items) { this.items = items; }
        public int Count { get { return items.Count; } }
        public bool IsSynchronized { get { return false; } }
        public object SyncRoot { get { return this; } }
        public void CopyTo(Array array, int index) { ((ICollection)items).CopyTo(array, index); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
        public void Dispose() { }
    }

    public class ManagementObjectSearcher
    {
        public ManagementObjectSearcher(ManagementScope scope, ObjectQuery query) { Scope = scope; Query = query; }
        public ManagementScope Scope { get; set; }
        public ObjectQuery Query { get; set; }
        public ManagementObjectCollection Get()
        {
            // Only the word after FROM is used. Scope, selected properties and WHERE are ignored,
            // so every built instance of the class comes back, and an unbuilt class or a query
            // without FROM gives an empty collection; WMI, by contrast, filters by WHERE and
            // rejects an unknown class.
            Match m = Regex.Match(Query.QueryString ?? "", @"\bfrom\s+(\w+)", RegexOptions.IgnoreCase);
            return new ManagementObjectCollection(Wmi.Instances(m.Groups[1].Value));
        }
    }

    /// <summary>Builds the instances of the queried classes from this machine's state.</summary>
    internal static class Wmi
    {
        internal static List<ManagementObject> Instances(string className)
        {
            var list = new List<ManagementObject>();
            switch (className.ToLowerInvariant())
            {
                case "win32_networkadapterconfiguration":
                    NetworkInterface[] nics = NetworkInterface.GetAllNetworkInterfaces();
                    for (int i = 0; i < nics.Length; i++) list.Add(AdapterConfiguration(nics[i], i + 1));
                    break;
                case "win32_baseboard":
                    var board = Instance(className);
                    board["Caption"] = board["Name"] = board["Description"] = "Base Board";
                    board["Manufacturer"] = Dmi("board_vendor");
                    board["Product"] = Dmi("board_name");
                    board["Version"] = Dmi("board_version");
                    board["SerialNumber"] = Dmi("board_serial");
                    board["Status"] = "OK";
                    list.Add(board);
                    break;
                case "win32_computersystem":
                    var cs = Instance(className);
                    cs["Name"] = cs["Caption"] = Environment.MachineName;
                    string domain = IPGlobalProperties.GetIPGlobalProperties().DomainName;
                    cs["Domain"] = string.IsNullOrEmpty(domain) || domain == "(none)" ? "WORKGROUP" : domain;
                    cs["Manufacturer"] = Dmi("sys_vendor");
                    cs["Model"] = Dmi("product_name");
                    int chassis;
                    // SMBIOS chassis types 8-10 and 14 are portables: WMI's PCSystemType 2 (mobile).
                    cs["PCSystemType"] = (ushort)(int.TryParse(Dmi("chassis_type"), out chassis) && new[] { 8, 9, 10, 14 }.Contains(chassis) ? 2 : 1);
                    cs["UserName"] = Environment.UserDomainName + "\\" + Environment.UserName;
                    list.Add(cs);
                    break;
            }
            return list;
        }

        private static ManagementObject Instance(string className)
        {
            return new ManagementObject(new ManagementPath { NamespacePath = "root\\cimv2", RelativePath = className });
        }

        private static string Dmi(string name)
        {
            try { return File.ReadAllText("/sys/class/dmi/id/" + name).Trim(); }
            catch (Exception) { return null; }
        }

        private static ManagementObject AdapterConfiguration(NetworkInterface nic, int index)
        {
            var mo = Instance("Win32_NetworkAdapterConfiguration");
            byte[] mac = nic.GetPhysicalAddress().GetAddressBytes();
            var ip = nic.GetIPProperties();
            var v4 = ip.UnicastAddresses.Where(a => a.Address.AddressFamily == AddressFamily.InterNetwork).ToList();
            var v6 = ip.UnicastAddresses.Where(a => a.Address.AddressFamily == AddressFamily.InterNetworkV6).ToList();
            bool enabled = nic.OperationalStatus == OperationalStatus.Up && (v4.Count + v6.Count) > 0;
            bool dhcp = false;
            try { IPv4InterfaceProperties p4 = ip.GetIPv4Properties(); dhcp = p4 != null && p4.IsDhcpEnabled; } catch (Exception) { }
            mo["Index"] = (uint)index;
            mo["Description"] = nic.Description;
            mo["Caption"] = "[" + index.ToString("D8") + "] " + nic.Description;
            mo["SettingID"] = nic.Id;
            mo["MACAddress"] = mac.Length == 0 ? null : string.Join(":", mac.Select(b => b.ToString("X2")));
            mo["IPEnabled"] = enabled;
            mo["DHCPEnabled"] = dhcp;
            mo["IPAddress"] = enabled ? v4.Concat(v6).Select(a => a.Address.ToString().Split('%')[0]).ToArray() : null;
            mo["IPSubnet"] = enabled ? v4.Select(a => a.IPv4Mask == null ? "" : a.IPv4Mask.ToString())
                .Concat(v6.Select(a => PrefixLength(a).ToString())).ToArray() : null;
            mo["DefaultIPGateway"] = enabled && ip.GatewayAddresses.Count > 0 ? ip.GatewayAddresses.Select(g => g.Address.ToString()).ToArray() : null;
            return mo;
        }

        private static int PrefixLength(UnicastIPAddressInformation a)
        {
            try { return a.PrefixLength; } catch (Exception) { return 64; }
        }
    }
}
