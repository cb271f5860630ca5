using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// A TreeView in which several nodes can be selected: a click selects one node, and Ctrl+click
/// adds a node to the selection or takes it out. Selected nodes are drawn in the selection colours.
/// </summary>
public class NodeTreeBase : TreeView
{
	private List<TreeNode> selectedNodes = new List<TreeNode>();
	protected Color selectionForeColor = Color.Empty;
	protected Color selectionBackColor = Color.Empty;

	protected virtual bool ControlPressed
	{
		get { return (ModifierKeys & Keys.Control) == Keys.Control; }
	}

	/// <summary>The selection itself, in the order the nodes were picked; changes to it are kept.</summary>
	public List<TreeNode> GetSelectedNodes()
	{
		return selectedNodes;
	}

	public void SetSelectedNodes(List<TreeNode> nodes)
	{
		PaintSelection(false);
		selectedNodes = nodes ?? new List<TreeNode>();
		PaintSelection(true);
	}

	/// <summary>Selects this node alone; null clears the selection.</summary>
	public void SetSelectedNode(TreeNode node)
	{
		PaintSelection(false);
		selectedNodes.Clear();
		if (node != null)
			selectedNodes.Add(node);
		PaintSelection(true);
		SelectedNode = node;
	}

	/// <summary>The node picked last, or null when none is selected.</summary>
	public TreeNode LastSelectedNode()
	{
		return selectedNodes.Count == 0 ? null : selectedNodes[selectedNodes.Count - 1];
	}

	/// <summary>Removes the selected nodes from the tree; false when none was selected.</summary>
	public bool DeleteSelectedNodes()
	{
		if (selectedNodes.Count == 0)
			return false;
		foreach (TreeNode node in selectedNodes.ToArray())
			node.Remove();
		selectedNodes.Clear();
		return true;
	}

	protected void PaintSelection(bool selected)
	{
		foreach (TreeNode node in selectedNodes) {
			node.ForeColor = selected ? selectionForeColor : Color.Empty;
			node.BackColor = selected ? selectionBackColor : Color.Empty;
		}
	}

	protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
	{
		// Ctrl on a selected node takes it out and leaves the rest selected.
		if (ControlPressed && selectedNodes.Contains(e.Node)) {
			e.Cancel = true;
			Unselect(e.Node);
		}
		base.OnBeforeSelect(e);
	}

	protected override void OnAfterSelect(TreeViewEventArgs e)
	{
		if (!ControlPressed) {
			PaintSelection(false);
			selectedNodes.Clear();
		}
		if (e.Node != null && !selectedNodes.Contains(e.Node))
			selectedNodes.Add(e.Node);
		PaintSelection(true);
		base.OnAfterSelect(e);
	}

	protected override void OnMouseDown(MouseEventArgs e)
	{
		// A click on the current node changes nothing in the TreeView, so Ctrl+click on it is
		// handled here.
		TreeNode node = GetNodeAt(e.Location);
		if (ControlPressed && node != null && node == SelectedNode && selectedNodes.Contains(node))
			Unselect(node);
		base.OnMouseDown(e);
	}

	private void Unselect(TreeNode node)
	{
		node.ForeColor = Color.Empty;
		node.BackColor = Color.Empty;
		selectedNodes.Remove(node);
	}
}
