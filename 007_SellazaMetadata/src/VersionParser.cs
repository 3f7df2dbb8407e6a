/*
 * Builds a display version string from the entry assembly's informational version by matching it
 * against a pattern with a prerelease label, build number and optional commit count. If the
 * pattern does not match, it falls back to the assembly's numeric version.
 */
using System.Reflection;
using System.Text.RegularExpressions;

namespace Sellaza.Metadata
{
    public static class VersionParser
    {
        public static string GetVersionNumber()
        {
            var pattern = @"^(?<version>[0-9]+\.[0-9]+\.[0-9]+)(?:-(?<label>[a-zA-Z]+)\.?(?<build>[0-9]+)(?:\+(?<commits>[0-9]+))?)";
            var match = Regex.Match(Assembly.GetEntryAssembly().GetCustomAttribute<AssemblyInformationalVersionAttribute>().InformationalVersion, pattern);
            // A plain "1.2.3" has no "-label" part, so it fails the pattern and takes this
            // fallback.
            if (!match.Success) return Assembly.GetEntryAssembly().GetName().Version.ToString();

            var version = match.Groups["version"].Value;
            var labelGroup = match.Groups["label"];
            var buildGroup = match.Groups["build"];
            var commitGroup = match.Groups["commits"];

            if (labelGroup.Success) 
                version = version + " " + labelGroup.Value;
            if (buildGroup.Success)
            {
                // For example, "1.2.3-beta.1" gives "1.2.3 beta1 release", while "1.2.3-beta.2"
                // drops the build number and gives "1.2.3 beta release".
                if (buildGroup.Value.Equals("1") || commitGroup.Success)
                    version += buildGroup.Value;
            }
                
            // For example, "1.2.3-beta.4+5" yields "1.2.3 beta4.5".
            if (commitGroup.Success)
                version = version + "." + commitGroup.Value;
            else
                version += " release";
            return version;
        }
    }
}
