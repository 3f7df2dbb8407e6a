/// <summary>
/// Filled by GetGpuInfo with one connected flag per display, in display order.
/// </summary>
public class GpuInfo
{
	public bool[] DisplaysConnected;
}
