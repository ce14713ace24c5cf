/*
 * Wraps Windows Forms controls so that each carries a program name and passes its user events to
 * the b4p's subs. Each AddEvents method gives CEnhancedObject.Handler the control's current name
 * and a lower-case event name, so the name field has to be set before AddEvents is called. Forms
 * share b4p.mainForm and b4p.shownForm. Menus find their parent through b4p.htControls.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
namespace Dbasic.EnhancedControls
{
	public interface IEnhancedControl
	{
		void AddRunTimeEvent(string eventName, string subName);
	}
	// A form is the phone's screen. The first form shown is the main form, which Application.Run
	// shows; the others are hidden when closed, so they can be shown again.
	public class CEnhancedForm : Form
	{
		public string name;
		public Graphics graphics;
		private b4p b4p;
		public CEnhancedForm(b4p b4p)
		{
			this.b4p = b4p;
			// The background bitmap is the same size as the client area, and graphics draws into
			// it. Anything drawn through it is therefore kept and shown whenever the form paints
			// its background.
			ClientSize = new Size(480, 590);
			BackgroundImage = new Bitmap(480, 590);
			graphics = Graphics.FromImage(BackgroundImage);
		}
		public void AddEvents()
		{
			// OnFormClosing cancels the close of every form except the main one, so Closed, and
			// with it the name_close sub, is raised only for the main form.
			Closed += b4p.CEnhancedObject.Handler(name, "close");
		}
		public void show()
		{
			// The first form passed here only becomes mainForm and shownForm and is not made
			// visible here. Every later call shows its form at once.
			if (b4p.mainForm == null)
			{
				b4p.mainForm = this;
				b4p.shownForm = this;
			}
			else
			{
				Show();
			}
		}
		public void close()
		{
			Close();
		}
		protected override void OnFormClosing(FormClosingEventArgs e)
		{
			if (this != b4p.mainForm)
			{
				// Cancelling and hiding keeps the form and its controls alive, so a later show()
				// can reveal it again. Only the main form really closes.
				e.Cancel = true;
				Hide();
			}
			base.OnFormClosing(e);
		}
	}
	public class CEnhancedLabel : Label
	{
		public string name;
		public CEnhancedLabel(b4p b4p)
		{
		}
		public bool MyEnabled
		{
			get { return Enabled; }
			set { Enabled = value; }
		}
		public bool Transparent
		{
			get { return BackColor == Color.Transparent; }
			set { if (value) BackColor = Color.Transparent; }
		}
	}
	public class CEnhancedImage : PictureBox
	{
		public string name;
		private b4p b4p;
		public CEnhancedImage(b4p b4p)
		{
			this.b4p = b4p;
		}
		// "cCenterImage" and the like name a PictureBoxSizeMode.
		public string MyImageMode
		{
			// The setter drops the first character and parses the rest, so "cStretchImage" gives
			// StretchImage, and the getter returns "cStretchImage" again. A name that is not a
			// PictureBoxSizeMode makes Enum.Parse throw ArgumentException.
			get { return "c" + SizeMode; }
			set { SizeMode = (PictureBoxSizeMode)Enum.Parse(typeof(PictureBoxSizeMode), value.Substring(1)); }
		}
		public Bitmap MyBitmap
		{
			get { return (Bitmap)Image; }
			set { Image = value; }
		}
		public void AddEvents()
		{
			Click += b4p.CEnhancedObject.Handler(name, "click");
		}
	}
	// A picture button: its bitmap drawn centred ("cCenterImage"), with the b4p's transColor left
	// out where Transparent; releasing the mouse on it raises ButtonUp.
	public class CEnhancedImageButton : Control
	{
		public string name;
		public string imageMode;
		public bool Transparent;
		public event EventHandler ButtonUp;
		private Bitmap bitmap;
		private b4p b4p;
		public CEnhancedImageButton(b4p b4p)
		{
			this.b4p = b4p;
		}
		public Bitmap MyBitmap
		{
			get { return bitmap; }
			// Invalidate makes the control repaint, so the new picture appears.
			set { bitmap = value; Invalidate(); }
		}
		public void AddEvents()
		{
			ButtonUp += b4p.CEnhancedObject.Handler(name, "buttonup");
		}
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			// A release outside the button, after dragging off it, raises nothing. The null check
			// covers a button whose AddEvents was never called.
			if (ButtonUp != null && ClientRectangle.Contains(e.Location))
			{
				ButtonUp(this, EventArgs.Empty);
			}
		}
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
			if (bitmap == null)
			{
				return;
			}
			ImageAttributes attributes = new ImageAttributes();
			if (Transparent)
			{
				// Equal low and high keys make only pixels of exactly transColor transparent.
				attributes.SetColorKey(b4p.transColor, b4p.transColor);
			}
			// A 100 by 80 button with a 60 by 40 bitmap gives (20, 20). A bitmap larger than the
			// button gives negative offsets, so it is cut evenly on both sides. Every other mode
			// draws from the top-left corner.
			Point at = imageMode == "cCenterImage" ? new Point((Width - bitmap.Width) / 2, (Height - bitmap.Height) / 2) : Point.Empty;
			// The destination has the bitmap's own size, so the picture is never scaled.
			e.Graphics.DrawImage(bitmap, new Rectangle(at, bitmap.Size), 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, attributes);
		}
	}
	public class CEnhancedPanel : Panel
	{
		public string name;
		private b4p b4p;
		public CEnhancedPanel(b4p b4p)
		{
			this.b4p = b4p;
		}
		public void AddEvents()
		{
			Click += b4p.CEnhancedObject.Handler(name, "click");
		}
	}
	// A menu item, on a form's menu bar or under another menu; the text "-" makes a separator.
	public class CEnhancedMenu : MenuItem
	{
		public string name;
		private b4p b4p;
		public CEnhancedMenu(b4p b4p)
		{
			this.b4p = b4p;
		}
		public void AddToObject(string parent)
		{
			// A form parent takes the item on its menu bar. Any other parent must be a Menu, such
			// as another CEnhancedMenu, or the cast throws.
			CEnhancedForm form = b4p.htControls[parent] as CEnhancedForm;
			if (form == null)
			{
				((Menu)b4p.htControls[parent]).MenuItems.Add(this);
				return;
			}
			if (form.Menu == null)
			{
				// The MainMenu is created on first use, so forms without menu items get no menu
				// bar.
				form.Menu = new MainMenu();
			}
			form.Menu.MenuItems.Add(this);
		}
		public void AddEvents()
		{
			Click += b4p.CEnhancedObject.Handler(name, "click");
		}
	}
	public class CEnhancedCheckBox : CheckBox
	{
		public string name;
		private b4p b4p;
		public CEnhancedCheckBox(b4p b4p)
		{
			this.b4p = b4p;
		}
		public void AddEvents()
		{
			Click += b4p.CEnhancedObject.Handler(name, "click");
		}
	}
}
