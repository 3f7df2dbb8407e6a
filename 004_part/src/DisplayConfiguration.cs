/// <summary>
/// Places one Display in a grid cell with a resolution. Width and Height start at -1 and grid
/// position at 0, and ToString prints the resolution, then the grid position, then the display.
/// </summary>
public class DisplayConfiguration
{
	public Display Display;

	public int GridPosX;

	public int GridPosY;

	public int Width;

	public int Height;

	public bool SwapWidthHeight;

	public DisplayConfiguration()
	{
		this.GridPosX = 0;
		this.GridPosY = 0;
		this.Width = -1;
		this.Height = -1;
		this.SwapWidthHeight = false;
	}

	public override string ToString()
	{
		return string.Format("DisplayConfiguration res<{3}x{4}> grid_pos<{1}/{2}> {0}", new object[]
		{
			this.Display,
			this.GridPosX,
			this.GridPosY,
			this.Width,
			this.Height
		});
	}
}
