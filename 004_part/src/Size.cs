/// <summary>
/// A width and height in pixels, as the EDID timings hold them.
/// </summary>
public class Size
{
	public int Width;

	public int Height;

	public Size(int width, int height)
	{
		Width = width;
		Height = height;
	}
}
