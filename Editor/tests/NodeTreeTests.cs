/*
 * Checks NodeTree's multi-selection through a subclass whose ControlPressed is a plain field, so a
 * test can hold Ctrl without a keyboard. Tests set TreeView.SelectedNode, which raises the select
 * events as a click does, and read the selection back as a comma-joined list of node texts. The
 * tree sits in a shown form so its nodes have screen bounds for the mouse test. Each test gets a
 * new instance, and with it fresh nodes a, b and c.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

public class NodeTreeTests
{
	/// <summary>A NodeTree whose Ctrl key the test holds down or lets go of.</summary>
	private sealed class KeyedNodeTree : NodeTree
	{
		public bool Ctrl;

		protected override bool ControlPressed
		{
			get { return Ctrl; }
		}
	}

	private readonly KeyedNodeTree tree = new KeyedNodeTree { Dock = DockStyle.Fill };
	private readonly TreeNode a, b, c;
	/// <summary>
	/// Counts AfterSelect events to show that the override still passes them on to handlers.
	/// </summary>
	private int afterSelects;

	public NodeTreeTests()
	{
		a = tree.Nodes.Add("a");
		b = tree.Nodes.Add("b");
		c = tree.Nodes.Add("c");
		tree.AfterSelect += delegate { afterSelects++; };
		Form host = new Form();
		host.Controls.Add(tree);
		// Showing the form creates the tree's handle; without a handle, b.Bounds used below would
		// be empty.
		host.Show();
	}

	private string Selection()
	{
		return string.Join(",", tree.GetSelectedNodes().ConvertAll(node => node.Text));
	}

	public void AClickSelectsOneNodeAndAfterSelectStillArrives()
	{
		tree.SelectedNode = a;
		tree.SelectedNode = b;
		TestRunner.CheckEqual("b", Selection());
		// Two selections give two events, and only b stays selected because Ctrl is up.
		TestRunner.CheckEqual(2, afterSelects);
	}

	public void CtrlAddsAndTakesOutNodesAndLastSelectedFollows()
	{
		tree.SelectedNode = a;
		tree.Ctrl = true;
		tree.SelectedNode = c;
		tree.SelectedNode = b;
		// With Ctrl held, nodes are appended in pick order: a, then c, then b.
		TestRunner.CheckEqual("a,c,b", Selection());
		TestRunner.CheckEqual(b, tree.LastSelectedNode());
		// Selecting c again with Ctrl cancels the select and takes c out, leaving a,b.
		tree.SelectedNode = c;
		TestRunner.CheckEqual("a,b", Selection());
		// Ctrl+click on the current node, which raises no select events.
		Rectangle bounds = b.Bounds;
		TestRunner.Raise(tree, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, bounds.X + 2, bounds.Y + 2, 0));
		TestRunner.CheckEqual("a", Selection());
		// LastSelectedNode is the end of the list, so once b is taken out it is a.
		TestRunner.CheckEqual(a, tree.LastSelectedNode());
	}

	public void DeleteRemovesTheSelectedNodesOnly()
	{
		tree.SelectedNode = a;
		tree.Ctrl = true;
		tree.SelectedNode = c;
		// Removes a and c, leaving b as the only root.
		TestRunner.Check(tree.DeleteSelectedNodes(), "nodes deleted");
		TestRunner.CheckEqual(1, tree.Nodes.Count);
		TestRunner.CheckEqual(b, tree.Nodes[0]);
		TestRunner.Check(!tree.DeleteSelectedNodes(), "nothing left to delete");
	}

	public void SelectedNodesTakeTheSelectionColoursAndClearingGivesThemBack()
	{
		tree.SetSelectionBackColor(Color.Navy);
		tree.SetSelectionForeColor(Color.Yellow);
		tree.SetSelectedNode(a);
		TestRunner.CheckEqual(Color.Navy, a.BackColor);
		TestRunner.CheckEqual(Color.Yellow, a.ForeColor);
		TestRunner.CheckEqual(Color.Empty, b.BackColor);
		// Null empties the selection and resets the colours of the nodes that were selected.
		tree.SetSelectedNode(null);
		TestRunner.CheckEqual(null, tree.LastSelectedNode());
		TestRunner.CheckEqual(Color.Empty, a.BackColor);
	}
}
