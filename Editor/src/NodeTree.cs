using System.Drawing;

/// <summary>
/// The contents and index trees of MainForm2: a NodeTreeBase whose selection colours can be set.
/// </summary>
public class NodeTree : NodeTreeBase
{
	/// <summary>The text colour of selected nodes; Color.Empty keeps the tree's own.</summary>
	public void SetSelectionForeColor(Color color)
	{
		selectionForeColor = color;
		PaintSelection(true);
	}

	/// <summary>The background of selected nodes; Color.Empty keeps the tree's own.</summary>
	public void SetSelectionBackColor(Color color)
	{
		selectionBackColor = color;
		PaintSelection(true);
	}
}
