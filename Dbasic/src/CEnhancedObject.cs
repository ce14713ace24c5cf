using System;
using System.Collections;
using System.Drawing;
using System.Reflection;
namespace Dbasic
{
	public class CEnhancedObject
	{
		// The names of the library objects, by object.
		public Hashtable htShemotAzamim = new Hashtable();
		private Hashtable htRunTimeEvents = new Hashtable();
		private b4p b4p;
		public CEnhancedObject(b4p b4p)
		{
			this.b4p = b4p;
		}
		// Runs the sub of an event of the object "name": name + "_" + the event in lower case, or
		// the sub given to AddRunTimeEvent. Returns false where there is no such sub.
		public bool RunEvent(string name, string eventName)
		{
			string key = name + "_" + eventName.ToLower(b4p.cul);
			b4p.del0 sub = b4p.htSubs[htRunTimeEvents[key] ?? key] as b4p.del0;
			if (sub == null)
			{
				return false;
			}
			sub();
			return true;
		}
		public EventHandler Handler(string name, string eventName)
		{
			return delegate { RunEvent(name, eventName); };
		}
		// The shared handler of the library objects' events.
		public void MetapelEruim(object sender, EventArgs e)
		{
			foreach (EventInfo eventInfo in sender.GetType().GetEvents())
			{
				if (RunEvent((string)htShemotAzamim[sender], eventInfo.Name))
				{
					return;
				}
			}
		}
		public object GetControlStringOrRef(string module, string name)
		{
			return b4p.htControls["__" + module + "_" + name.ToLower(b4p.cul)];
		}
		public void AddRunTimeEvent(object control, string name, string eventName, string subName)
		{
			htRunTimeEvents[name + "_" + eventName.ToLower(b4p.cul)] = subName;
		}
	}
	public class CHtControls : Hashtable
	{
	}
	public class CCompareNumbers
	{
	}
	public class Other
	{
		public Other(b4p b4p)
		{
		}
		public void Shell(string file, string args)
		{
			System.Diagnostics.Process.Start(file, args);
		}
		public Bitmap GetBitmapFromResource(string name)
		{
			return new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream(name));
		}
		public Bitmap GetBitmapFromString(Bitmap bitmap)
		{
			return bitmap;
		}
	}
	public interface IStream
	{
		void Close();
	}
	public class CStreamReader : System.IO.StreamReader, IStream
	{
		public CStreamReader(string path, System.Text.Encoding encoding) : base(path, encoding)
		{
		}
	}
	public class CStreamWriter : System.IO.StreamWriter, IStream
	{
		public CStreamWriter(string path, bool append, System.Text.Encoding encoding) : base(path, append, encoding)
		{
		}
	}
}
