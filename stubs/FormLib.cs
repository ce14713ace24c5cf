// Stand-in for FormLib, the forms library the launcher calls to centre its labels' text.
using System.Drawing;
using System.Windows.Forms;
namespace FormLib
{
	public class FormLib
	{
		public int alCenter = 1;
		public FormLib(Form form, object b4p)
		{
		}
		public void TextAlignment(Control control, int alignment)
		{
			((Label)control).TextAlign = alignment == alCenter ? ContentAlignment.TopCenter : ContentAlignment.TopLeft;
		}
	}
}
