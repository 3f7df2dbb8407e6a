/*
 * Describes one display mode and finds modes shared across displays. Equals compares width,
 * height, refresh in thousandths of a hertz and interlacing, and ignores Display and Edid. The
 * GetCommonConfigs overloads use that equality through Array.IndexOf to intersect mode lists.
 * LoadEdid fills the mode from an Edid's first detailed timing.
 */
using System;
using System.Collections.Generic;

public class ScreenConfig : IEquatable<ScreenConfig>
{
    public int Display;

    public int Width;

    public int Height;

    public int RefreshRate1k;

    public bool IsInterlaced;

    public Edid Edid;

    /// <summary>
    /// Keeps A's order and A's instances, and keeps duplicates. A = [1080p60, 720p60, 1080p60]
    /// against B = [1080p60] returns two entries.
    /// </summary>
    public static ScreenConfig[] GetCommonConfigs(ScreenConfig[] displayConfigsA, ScreenConfig[] displayConfigsB)
    {
        List<ScreenConfig> list = new List<ScreenConfig>();
        int index = 0;
        if (0 < displayConfigsA.Length)
        {
            do
            {
                ScreenConfig screenConfig = displayConfigsA[index];
                if (Array.IndexOf<ScreenConfig>(displayConfigsB, screenConfig) >= 0)
                {
                    list.Add(screenConfig);
                }
                index++;
            }
            while (index < displayConfigsA.Length);
        }
        return list.ToArray();
    }

    public static ScreenConfig[] GetCommonConfigs(ScreenConfig[][] displayConfigArrays)
    {
        int i;
        ScreenConfig[] result;
        int count = displayConfigArrays.Length;
        if (count == 0)
        {
            result = new ScreenConfig[0];
            return result;
        }
        // A single list is returned as is, not copied, so changing the result changes the caller's
        // array.
        if (count == 1)
            return displayConfigArrays[0];
        if (count == 2)
            return ScreenConfig.GetCommonConfigs(displayConfigArrays[0], displayConfigArrays[1]);
        result = displayConfigArrays[0];
        i = 1;
        if (1 < count)
        {
            do
            {
                // Stops once the running intersection is empty, since later lists cannot add
                // modes.
                if (result.Length == 0)
                {
                    result = new ScreenConfig[0];
                    return result;
                }
                result = ScreenConfig.GetCommonConfigs(result, displayConfigArrays[i]);
                i = i + 1;
            }
            while (i < displayConfigArrays.Length);
        }
        return result;
    }

    public virtual bool Equals(ScreenConfig other)
    {
        return this.Width == other.Width && this.Height == other.Height && this.RefreshRate1k == other.RefreshRate1k && this.IsInterlaced == other.IsInterlaced;
    }

    public ScreenConfig Clone()
    {
        return (ScreenConfig)base.MemberwiseClone();
    }

    public void LoadEdid(Edid edid)
    {
        if (edid != null)
        {
            this.Edid = edid;
            // Only the first detailed timing is used.
            EdidDetailedTiming detailedTiming = edid.GetDetailedTiming(0);
            this.Width = detailedTiming.Width;
            this.Height = detailedTiming.Height;
            // Floor keeps the rate just below any rounding, so 59.94 Hz becomes 59940 and 59.9999
            // becomes 59999 rather than 60000.
            this.RefreshRate1k = (int)Math.Floor(detailedTiming.VerticalRefresh * 1000.0);
            this.IsInterlaced = detailedTiming.IsInterlaced;
        }
    }

    public override string ToString()
    {
        if (Width != 0)
        {
            return string.Format("{0}x{1}@{2}{3}", new object[]
            {
                Width,
                Height,
                Math.Round((double)(RefreshRate1k) / 1000.0, 2),
                IsInterlaced ? "i" : "p"
            });
        }
        if (Edid != null)
        {
            EdidDetailedTiming detailedTiming = Edid.GetDetailedTiming(0);
            return string.Format("{0}x{1}@{2}{3}", new object[]
            {
                detailedTiming.Width,
                detailedTiming.Height,
                Math.Round(detailedTiming.VerticalRefresh, 2),
                detailedTiming.IsInterlaced ? "i" : "p"
            });
        }
        return "????x????@??";
    }

    public ScreenConfig()
    {
        this.Width = 0;
        this.Height = 0;
        this.RefreshRate1k = 0;
        this.IsInterlaced = false;
    }
}
