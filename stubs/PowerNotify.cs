// Stand-in for PowerNotify, the phone's power notifications. It reads the battery level (a whole
// percent) from the text file `battery` in the working directory: Start raises Battery at once and
// again whenever that level changes (no file, no event); Stop ends that.
using System;
using System.IO;
namespace PowerNotify
{
	public class PowerNotify
	{
		public event EventHandler Battery;
		public int BatteryPercent = -1;
		private System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
		public PowerNotify()
		{
			timer.Interval = 1000;
			timer.Tick += delegate { Check(); };
		}
		public void Start()
		{
			BatteryPercent = -1;
			Check();
			timer.Start();
		}
		public void Stop()
		{
			timer.Stop();
		}
		private void Check()
		{
			if (!File.Exists("battery"))
			{
				return;
			}
			int level = int.Parse(File.ReadAllText("battery").Trim());
			if (level != BatteryPercent)
			{
				BatteryPercent = level;
				if (Battery != null)
				{
					Battery(this, EventArgs.Empty);
				}
			}
		}
	}
}
