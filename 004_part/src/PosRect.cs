/// <summary>
/// Plain position and size. ToString prints the size first, e.g. [1920x1080@0/0] for width 1920 and
/// height 1080 at the origin.
/// </summary>
public class PosRect
{
	public int X;
	public int Y;

	public int Width;
	public int Height;

	public PosRect(int x, int y, int width, int height)
	{
		X = x;
		Y = y;
		Width = width;
		Height = height;
	}

	public override string ToString()
	{
		return string.Format("[{0}x{1}@{2}/{3}]", new object[]
		{
			Width,
			Height,
			X,
			Y
		});
	}
}
