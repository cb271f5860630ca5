/*
 * Shows two checklists of named bit flags, keeps their constructor ticks as defaults and passes
 * each tick change to an owning MainForm2. The constructor fills both lists and then snapshots
 * their ticks with checkedStates, and InitFlags writes those snapshots back. Closing only hides
 * the form, so its ticks persist between showings.
 */
using System.Windows.Forms;

public sealed partial class FlagSelectionForm : System.Windows.Forms.Form
{
	private System.Windows.Forms.Label firstFlagsLabel;
	private System.Windows.Forms.Label secondFlagsLabel;
	private System.Windows.Forms.Button defaultsButton;
	private System.Windows.Forms.Button closeButton;
	public System.Windows.Forms.CheckedListBox firstFlags;
	public System.Windows.Forms.CheckedListBox secondFlags;

	private System.ComponentModel.IContainer components = null;
	/// <summary>
	/// Tick states captured right after the constructor fills firstFlags; entry i matches item i of
	/// that list.
	/// </summary>
	private bool[] firstDefaults;
	private bool[] secondDefaults;

	public FlagSelectionForm()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeComponent();

		// Each item pairs display text with a bit value, and the second argument is its starting
		// tick, which also becomes its default.
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971668),0x1),true);
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971709),0x2),true);
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971740),0x4),true);
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971775),0x20),true);
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971800),0x200),false);
		firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971828),0x400),false);
        firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971858), 0x80), false);
        firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971872), 0x400000), false);
        firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971919), 0x1000), false);
        firstFlags.Items.Add(new FlagItem(StringTable.GetString(2107971927), 0x800000), false);

		secondFlags.Items.Add(new FlagItem(StringTable.GetString(2107971964),0x100),true);
		secondFlags.Items.Add(new FlagItem(StringTable.GetString(2107971978),0x200),false);
		secondFlags.Items.Add(new FlagItem(StringTable.GetString(2107971992),0x2000),false);
		secondFlags.Items.Add(new FlagItem(StringTable.GetString(2107972004),0x4000),false);

		// The snapshots are taken only after every item is added, so each array has exactly one
		// entry per item.
		firstDefaults = checkedStates(firstFlags);
		secondDefaults = checkedStates(secondFlags);
	}

	/// <summary>
	/// Reads each item's tick into a new array in item order; an empty list gives an empty array.
	/// </summary>
	private static bool[] checkedStates(CheckedListBox list)
	{
		bool[] states = new bool[list.Items.Count];
		for (int i = 0; i < states.Length; i++)
			states[i] = list.GetItemChecked(i);
		return states;
	}

	/// <summary>
	/// Puts back the ticks that the constructor sets. It is also the Defaults button's handler.
	/// </summary>
	public void InitFlags(object sender, System.EventArgs e)
	{
		// The loops run over the snapshot lengths, so the lists must still hold the same items in
		// the same order as at construction.
		for (int i = 0; i < firstDefaults.Length; i++)
			firstFlags.SetItemChecked(i, firstDefaults[i]);
		for (int i = 0; i < secondDefaults.Length; i++)
			secondFlags.SetItemChecked(i, secondDefaults[i]);
	}

	private void flags_ItemCheck(object sender, ItemCheckEventArgs e)
	{
		// A tick change is forwarded only when the owner is a MainForm2; with any other owner, or
		// none, it goes nowhere.
		MainForm2 owner = Owner as MainForm2;
		if (owner != null)
			owner.OnFieldChanged(sender, e);
	}

	private void closeButton_Click(object sender, System.EventArgs e)
	{
		Hide();
	}

	protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
	{
		// MainForm2 shows and hides its one instance, so closing only hides it.
		e.Cancel = true;
		Hide();
		// Base handlers run after Cancel is set, so any Closing subscriber sees the close already
		// cancelled.
		base.OnClosing(e);
	}

	/// <summary>
	/// Clean up any resources being used.
	/// </summary>
	protected override void Dispose( bool disposing )
	{
		if( disposing )
		{
			if(components != null)
			{
				components.Dispose();
			}
		}
		base.Dispose( disposing );
	}
}
