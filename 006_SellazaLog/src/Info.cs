/*
 * Logs the entry assembly, operating system, working directory and local time zone as Info entries
 * from a log tied to this class, so they reach only the handlers already registered with
 * LogManager.
 */
using System;
using System.Reflection;

namespace Sellaza.Log
{
    /// <summary>
    /// System information.
    /// </summary>
    public static class Info
    {

        public static void PrintSystemInfo()
        {
            var log = LogManager.GetLog(typeof(Info));

            log.Info("Application: " + Assembly.GetEntryAssembly().FullName);
            var osVersion = $"{Environment.OSVersion}";
            var arch = Environment.Is64BitOperatingSystem ? "x64" : "x86";
            log.Info("OS: " + osVersion + " " + arch);
            log.Info("WorkingDirectory: " + Environment.CurrentDirectory);

            var timeZoneName = TimeZoneInfo.Local.Id;
            // Takes only whole hours of the standard offset, so +5:30 prints UTC+5; the branch
            // adds the plus sign, which a positive int leaves out.
            var timeZoneOffset = TimeZoneInfo.Local.BaseUtcOffset.Hours >= 0 ? $"UTC+{TimeZoneInfo.Local.BaseUtcOffset.Hours}" : $"UTC{TimeZoneInfo.Local.BaseUtcOffset.Hours}";
            log.Info("TimeZone: {0} {1}", timeZoneName, timeZoneOffset);
        }
    }
}
