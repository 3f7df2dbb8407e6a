/*
 * Tests an EDID type and a simulated GPU driver. EdidTests round-trips two fixed EDIDs through
 * hex, binary and XML, and checks header and checksum validation, the mark set by MakeCoo, and the
 * timings read back. DriverTests drives the process-wide simulated GPU through mosaic setup and
 * clearing and through per-output configs, reading the result back as display groups. The
 * simulated GPU is shared state, so each DriverTests instance resets it first.
 */
using System;
using System.Linq;
using Xunit;

// The simulated GPU is one per process: tests run one after another, each from Driver.Reset().
[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class EdidTests
{
	// 1280x720@60 (74.25 MHz, 1650x750 total) and 1920x1080i (fields of 540 lines), each in timing 1.
	internal const string Edid720 = "00FFFFFFFFFFFF0010AC0000000000000000010380000000000000000000000000000000000000000000000000000000000000000000011D007251D01E206E28550000000000001E00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000CE";
	const string Edid1080i = "00FFFFFFFFFFFF0010AC0000000000000000010380000000000000000000000000000000000000000000000000000000000000000000011D8018711C16206E28550000000000009E00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000C4";

	[Fact]
	public void BinaryHexAndXmlRoundTrip()
	{
		Edid edid = Edid.FromHex(Edid720);
		Assert.Equal(Edid720, edid.ToHex());
		// The binary form is 512 bytes long.
		Assert.Equal(512, edid.ToBinary().Length);
		Assert.True(edid.Equals(Edid.FromBinary(edid.ToBinary())));
		Assert.True(edid.Equals(Edid.FromXml(edid.ToXml())));
		Assert.False(edid.Equals(Edid.FromHex(Edid1080i)));
	}

	[Fact]
	public void HeaderAndChecksumAreChecked()
	{
		byte[] data = Edid.FromHex(Edid720).ToBinary();
		// Flipping one bit makes the bytes no longer sum to zero mod 256, so the checksum check
		// must reject them.
		data[60] ^= 1;
		Assert.Null(Edid.FromBinary(data));
		data[60] ^= 1;
		// Raising byte 0 from 00 to 01 and lowering checksum byte 127 by one keeps the sum valid,
		// so only the header check can reject this.
		data[0] = 1;
		data[127]--;
		Assert.Null(Edid.FromBinary(data));
		// Inputs too short to hold a full block are rejected as null rather than thrown on.
		Assert.Null(Edid.FromBinary(new byte[100]));
		Assert.Null(Edid.FromHex("00FF"));
		Assert.Null(Edid.FromXml("<DataBlock>00FF</DataBlock>"));
	}

	[Fact]
	public void MakeCooMarksTheEdidAndRenewsItsChecksum()
	{
		Edid edid = Edid.FromHex(Edid720);
		Assert.False(edid.IsCoo);
		Assert.Same(edid, edid.MakeCoo());
		Assert.True(edid.IsCoo);
		// Hex characters 16 to 19 are bytes 8 and 9; the re-parse below passes only if MakeCoo
		// also rewrote the checksum.
		Assert.Equal("0DEF", edid.ToHex().Substring(16, 4));
		Assert.NotNull(Edid.FromBinary(edid.ToBinary()));
		Assert.False(edid.Equals(Edid.FromHex(Edid720)));
	}

	[Fact]
	public void DetailedTimings()
	{
		EdidDetailedTiming timing = Edid.FromHex(Edid720).GetDetailedTiming(0);
		Assert.Equal(1280, timing.Width);
		Assert.Equal(720, timing.Height);
		Assert.False(timing.IsInterlaced);
		// 74,250,000 Hz / (1650 × 750) = 60.000 Hz, checked to three decimals.
		Assert.Equal(60.0, timing.VerticalRefresh, 3);
		// An EDID has four descriptor slots, 0 to 3, so index 4 yields null.
		Assert.Null(Edid.FromHex(Edid720).GetDetailedTiming(4));

		ScreenConfig config = new ScreenConfig();
		config.LoadEdid(Edid.FromHex(Edid1080i));
		Assert.Equal(1920, config.Width);
		Assert.Equal(1080, config.Height);
		Assert.True(config.IsInterlaced);
		// The interlaced timing reports a full 1080-line height and a fractional refresh.
		Assert.Equal("1920x1080@60.05i", new ScreenConfig { Edid = Edid.FromHex(Edid1080i) }.ToString());
	}
}

public class DriverTests
{
	/// <summary>
	/// xUnit creates a new instance for each test, so every test starts from a freshly reset
	/// driver.
	/// </summary>
	public DriverTests()
	{
		Driver.Reset();
	}

	/// <summary>
	/// First throws if no display has that location.
	/// </summary>
	static Display At(int location)
	{
		return Driver.GetAllDisplays().First(d => d.GetLocation() == location);
	}

	[Fact]
	public void ResetRunsEveryOutputAtItsPreferredModeInLocationOrder()
	{
		Gpu gpu = Driver.GetPhysicalGpus().Single();
		// The GPU's own display order differs from location order; GetAllDisplays returns displays
		// sorted by location.
		Assert.NotEqual(new[] { 0, 1, 2, 3 }, gpu.GetDisplays().Select(d => d.GetLocation()));
		Assert.Equal(new[] { 0, 1, 2, 3 }, Driver.GetAllDisplays().Select(d => d.GetLocation()));
		Assert.All(Driver.GetAllDisplays(), d => Assert.True(d.IsConnected && d.IsInUse && !d.IsFixedEdid()));
		DisplayGroup[] groups = Driver.GetArrangement();
		// Groups sit side by side; the offsets step by each group's width, so the first three
		// outputs are 1920 wide.
		Assert.Equal(new[] { 0, 1920, 3840, 5760 }, groups.Select(g => g.OffsetX));
		// RefreshRate1K is in thousandths of a hertz, so integer division by 1000 gives 30.
		Assert.Equal("3840x2160@30", groups[3].Width + "x" + groups[3].Height + "@" + groups[3].RefreshRate1K / 1000);
		Assert.True(groups[0].GDIPrimary);
		// The first listed mode is the 4K preferred one.
		Assert.Equal(3840, Driver.GetDisplayModes(At(3))[0].Width);
	}

	[Fact]
	public void MosaicSpansTheGivenDisplaysAndClears()
	{
		Display[] displays = Driver.GetAllDisplays().Take(3).ToArray();
		// 60000 means 60 Hz.
		Driver.SetMosaic(displays, 1920, 1080, 60000);
		Assert.True(Driver.IsInMosaic());
		DisplayGroup mosaic = Driver.GetArrangement().Single();
		Assert.Equal(3, mosaic.DisplayCols);
		// Three columns × 1920 = 5760.
		Assert.Equal(5760, mosaic.Width);
		Assert.Equal(new[] { 0, 1, 2 }, mosaic.Displays.Select(d => d.GridPosX));
		Assert.True(mosaic.Displays[2].Display.Equals(displays[2]));
		// An output left out of the mosaic is switched off.
		Assert.False(At(3).IsInUse);

		Assert.True(Driver.ClearMosaic());
		Assert.False(Driver.IsInMosaic());
		// Clearing restores the three former members as separate groups; the fourth stays off.
		Assert.Equal(3, Driver.GetArrangement().Length);
	}

	[Fact]
	public void PerOutputConfigsSetModesAndForcedEdids()
	{
		Edid forced = Edid.FromHex(EdidTests.Edid720).MakeCoo();
		Driver.ApplyDisplayConfigs(new[]
		{
			new ScreenConfig { Display = At(3).DisplayId, Width = 1920, Height = 1080, RefreshRate1k = 60000 },
			new ScreenConfig { Display = At(1).DisplayId, Width = 1280, Height = 720, RefreshRate1k = 60000, Edid = forced },
		});
		DisplayGroup[] groups = Driver.GetArrangement();
		// Groups follow the order of the configs, not location order, and offsets follow that same
		// order.
		Assert.Equal(new[] { 3, 1 }, groups.Select(g => g.Displays[0].Display.GetLocation()));
		Assert.Equal(new[] { 0, 1920 }, groups.Select(g => g.OffsetX));
		// Outputs not named in any config are switched off.
		Assert.False(At(0).IsInUse);
		Assert.True(At(1).IsFixedEdid());
		Assert.True(At(1).GetEdid().Equals(forced));
		// A forced EDID limits the output's modes to that EDID's own timing.
		Assert.Equal("1280x720@60p", string.Join(",", Driver.GetDisplayModes(At(1)).Select(m => m.ToString())));

		// A mode the display does not offer is refused and changes nothing.
		Assert.Throws<InvalidOperationException>(() => Driver.ApplyDisplayConfigs(new[] { new ScreenConfig { Display = At(1).DisplayId, Width = 1920, Height = 1080, RefreshRate1k = 60000 } }));
		// The refused call left the earlier two-group arrangement in place.
		Assert.Equal(2, Driver.GetArrangement().Length);

		At(1).ClearEdid();
		Assert.False(At(1).IsFixedEdid());
	}
}
