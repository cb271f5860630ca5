using System;
using System.Drawing;
using System.Windows.Forms;

public sealed class SplashForm : Form
{
	public SplashForm()
	{
		ControlBox=false;
		
		Text="";
		BackColor=Color.FromArgb(0,0,0);   // Black color

		ShowInTaskbar=false;
		FormBorderStyle=FormBorderStyle.FixedSingle;

		// At 0.8 the black panel lets the background show through.
		Opacity=0.8f; // Semitrasparent

		TopMost=true;

		// Reading Handle forces the window handle to be created in the constructor, before the
		// form is first shown.
		Handle.Equals(null);
	}

	protected override void OnClick(System.EventArgs e) 
	// We should hide decor, if user clicks it
	{
		base.OnClick(e);
		Hide();
	}

	protected override void OnKeyDown(KeyEventArgs e) 
	// We should also hide decor, if user presses any key
	{
		base.OnKeyDown (e);
		Hide();
	}

	protected override void OnMouseDown(MouseEventArgs e) 
	// Hides decor, if user presses with the mouse button above the form
	{
		base.OnMouseDown (e);
		Hide();
	}

	protected override void OnLoad (System.EventArgs e) 
	{
		base.OnLoad (e);
		// The form hides itself as soon as it loads, so it appears only when shown again later.
		Hide();
	}

	protected override void OnVisibleChanged (System.EventArgs e) 
	{
		Rectangle scrSize=Screen.GetWorkingArea(this);
		// Only the location is applied here; the 7x7 size is ignored because of
		// BoundsSpecified.Location.
		SetBounds(
			(scrSize.Right-Bounds.Width) /2,
			(scrSize.Bottom-Bounds.Height) /2,
			7,
			7,
			BoundsSpecified.Location
			);
		base.OnVisibleChanged (e);
	}

	protected override void OnDeactivate(System.EventArgs e) 
	{
		base.OnDeactivate (e);
		Hide();
	}

	protected override void OnPaint(PaintEventArgs e)
	{
		Graphics g=e.Graphics;
		Font font=new Font(StringTable.GetString(2107973160),8);

		SolidBrush myBrush=new SolidBrush(Color.Yellow);
	
		string text=StringTable.GetString(2107973172)+ProductVersion+
			StringTable.GetString(2107973213);
		
		SizeF size=g.MeasureString(text,font);
		// The panel is sized to the measured text plus a margin: for 200x13 text it becomes
		// 310x83.
		Size=new Size((int)size.Width+110,(int)size.Height+70);

		// Re-centres the panel after the resize, since its location depends on the new width and
		// height.
		OnVisibleChanged(null);

		Rectangle r = this.DisplayRectangle;
		Pen pen=new Pen(Color.FromArgb(50,50,50));
	
		// Draw background lines
		for (int i=0;i<r.Height/2;i++)
		{
			g.DrawLine(pen,r.Left,i*2,r.Right,i*2);
		}

		PointF p=new PointF(
			(r.Width-size.Width)/2,
			(r.Height-size.Height)/2);

		g.DrawString(text,font,myBrush,p);

		// Draw Border
		r.X=r.X+3;
		r.Y=r.Y+3;
		r.Width=r.Width-6;
		r.Height=r.Height-6;
		Pen penblue=new Pen(Color.Yellow);
		g.DrawRectangle(penblue,r);

		// The font, brush and pens are made anew on each paint, so each is released here.
		font.Dispose();
		myBrush.Dispose();
		pen.Dispose();
		penblue.Dispose();

	
		// The base handler runs after the custom drawing, so any Paint subscribers draw on top of
		// it.
		base.OnPaint(e);
	}
}
