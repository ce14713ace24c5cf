// Stand-in for System.Hardware, the phone's Bluetooth radio: BluetoothMode (0 off, 1 on,
// 2 discoverable) is kept in the text file `bluetooth` in the working directory.
using System.IO;
namespace System
{
	public class Hardware
	{
		public int BluetoothMode
		{
			get
			{
				return File.Exists("bluetooth") ? int.Parse(File.ReadAllText("bluetooth").Trim()) : 0;
			}
			set
			{
				File.WriteAllText("bluetooth", value + "\n");
			}
		}
	}
}
