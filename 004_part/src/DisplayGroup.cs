/// <summary>
/// Describes a grid of display configurations shown as one group, with refresh stored in
/// thousandths of a hertz. The constructor defaults to a one-by-one grid with offset and size at
/// -1. ToString divides RefreshRate1K by 1000, so 59940 prints as 59.94. It appends i or p for
/// interlacing, prints the grid as columns by rows, and needs Displays to be set.
/// </summary>
public class DisplayGroup
{
	public DisplayConfiguration[] Displays;

	public int DisplayRows;

	public int DisplayCols;

	public int OffsetX;

	public int OffsetY;

	public int Width;

	public int Height;

	public int RefreshRate1K;

	public bool GDIPrimary;

	public bool IsInterlaced;

	public DisplayGroup()
	{
		this.DisplayRows = 1;
		this.DisplayCols = 1;
		this.OffsetX = -1;
		this.OffsetY = -1;
		this.Width = -1;
		this.Height = -1;
		this.RefreshRate1K = 0;
	}

	public override string ToString()
	{
		string format = "DisplayGroup count<{0}>  res<{1}x{2}@{3}{8}> offset<{4}/{5}> grid_size<{6}x{7}>";
		int displayCount = Displays.Length;
		int width = Width;
		int height = Height;
		var refreshRate = RefreshRate1K / 1000.0;
		int offsetX = OffsetX;
		int offsetY = OffsetY;
		int displayCols = DisplayCols;
		int displayRows = DisplayRows;
		string arg;
		if (IsInterlaced)
			arg = "i";
		else
			arg = "p";
		return string.Format(format, new object[]
		{
			displayCount,
			width,
			height,
			refreshRate,
			offsetX,
			offsetY,
			displayCols,
			displayRows,
			arg
		});
	}
}
