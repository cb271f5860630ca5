/*
 * Edits a project made of three text files: a project file holding options and a file list, and a
 * contents file and an index file holding nested node lists that back the two trees. ProjectOpen
 * reads them through openFile, loadContentsTreeView, loadIndexTreeView and readSitemapNodes.
 * ProjectSave writes them back through savePaths, saveContentsNodes and saveIndexNodes, storing
 * paths relative to the project folder. mainFilePath_ and isModified_ are the shared state:
 * SetFilePath switches the project-only controls, setIsProjFileModified refreshes the title, and
 * most edit handlers set the modified flag. ProjectBuild saves, runs the chosen compiler on the
 * project file and streams its output to a log window through a background reader and a UI timer,
 * while context-menu handlers retitle nodes and rewrite the tags of the selected files in place.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

public sealed class MainForm2 : Form
{
	#region controls
	private System.ComponentModel.IContainer components;
	private StatusStrip statusStrip;
	private ToolStripContainer toolStripContainer;
	private SplitContainer mainSplit;
	/// <summary>
	/// Contents tree. Each node's Text is its title and its Name is the full path of its file, or
	/// empty for a node without a file.
	/// </summary>
	private NodeTree treeView_main;
	private TabControl tabControl_Main;
	private TabPage tabPage_Node;
	private TextBox nodeHidden_TextBox;
	private Label nodeHidden_Label;
	private TextBox nodeExtra_TextBox;
	private Label nodeExtra_Label;
	private TextBox nodePath_TextBox;
	private Label nodePath_Label;
	private TextBox nodeTitle_TextBox;
	private Label nodeTitle_Label;
	private TabPage tabPage_Preview;
	private WebBrowser webBrowserQKView;
	private ToolStrip mainToolStrip;
	private ToolStripButton tbOpen;
	private ToolStripButton tbSave;
	private MenuStrip mainMenu;
	private ToolStripMenuItem menu_file;
	private ToolStripMenuItem menu_exit;
	private ToolStripMenuItem menu_helpRoot;
	private ToolStripButton tbNew;
	private ToolStripStatusLabel statusLabel;
	private ToolStripMenuItem menu_about;
	private ToolStrip sideToolStrip;
	private ToolStripButton tbAddNodes;
	private ToolStripButton tbDelete;
	private ToolStripButton tbAddToList;
	/// <summary>
	/// Icon 0 is used for collapsed parents, 1 for expanded nodes and 2 for file nodes without
	/// children.
	/// </summary>
	private ImageList treeImageList;
	private ToolStripSeparator sideSeparator;
	private ToolStripSeparator mainToolSeparator1;
	private ToolStripButton tbBuild;
	private TabPage tabPage_Options;
	private ComboBox language_ComboBox;
	private Label charset_Label;
	private ComboBox charset_ComboBox;
	private TextBox font_TextBox;
	private Label font_Label;
	private Label language_Label;
	private TextBox title_TextBox;
	private Label title_Label;
	private Button font_Button;
	private TabPage tabPage_Project;
	private CheckBox compileOption3_CheckBox;
	private CheckBox binaryTOC_CheckBox;
	private CheckBox compileOption1_CheckBox;
	private CheckBox compileOption2_CheckBox;
	private Button logFile_Button;
	private TextBox logFile_TextBox;
	private Label logFile_Label;
	private CheckBox binaryIndex_CheckBox;
	private Button primaryFile_Button;
	public TextBox primaryFileBox;
	private Label primaryFile_Label;
	private Button index_Button;
	private TextBox index_TextBox;
	private Label index_Label;
	private Button contents_Button;
	private TextBox contents_TextBox;
	private Label contents_Label;
	private Button setDefaultTopic_Button;
	private TextBox defaultTopic_TextBox;
	private Label defaultTopic_Label;
	private Button compiler_Button;
	private TextBox compiler_TextBox;
	private Label compiler_Label;
	private ToolStripButton tbHelp;
	private TabPage tabPage_Files;
	/// <summary>
	/// File list. Column 0 holds the file name and column 1 the path, and every duplicate check in
	/// this form compares column 1 by exact text.
	/// </summary>
	private ListView children_ListView;
	private ColumnHeader fileNameColumn;
	private ColumnHeader filePathColumn;
	private Label imageType_Label;
	private ComboBox imageType_ComboBox;
	private Button foreColour_Button;
	private Label foreColour_Label;
	private Button backColour_Button;
	private Label backColour_Label;
	private Button window_Button;
	private Label window_Label;
	private ComboBox window_ComboBox;
	private GroupBox contentsGroupBox;
	private GroupBox generalGroupBox;
	private GroupBox windowGroupBox;
	private ToolStripButton tbRun;
	private SplitContainer treeSplit;
	private ToolStripMenuItem menu_view;
	private ToolStripMenuItem menu_showIndex;
	/// <summary>
	/// Index tree. Its nodes follow the same Text and Name rules as the contents tree.
	/// </summary>
	private NodeTree treeView_index;
	private ContextMenuStrip treeContextMenu;
	private ToolStripMenuItem deleteContextItem;
	private ToolStripMenuItem renameContextItem;
	private ToolStripMenuItem addFilesContextItem;
	private ToolStripMenuItem titleContextItem;
	private ToolStripMenuItem titleFromFileNameContextItem;
	private ToolStripMenuItem titleFromFullFileNameContextItem;
	private ToolStripMenuItem titleFromFirstTagContextItem;
	private ToolStripMenuItem setDefaultTopicContextItem;
	private ToolStripMenuItem menu_new;
	private ToolStripMenuItem menu_open;
	private ToolStripMenuItem openFileContextItem;
	private ToolStripButton tbNewNode;
	private ToolStripMenuItem titleFromSecondTagContextItem;
	private ToolStripMenuItem titleFromThirdTagContextItem;
	private ToolStripSeparator titleContextSeparator1;
	private ToolStripSeparator fileMenuSeparator;
	private ToolStripMenuItem menu_help;
	private ToolStripMenuItem addToIndexContextItem;
	private ImageList indexImageList;
	private ToolStripSeparator treeContextSeparator1;
	private ContextMenuStrip indexContextMenu;
	private ToolStripMenuItem renameIndexContextItem;
	private ToolStripMenuItem openIndexFileContextItem;
	private ToolStripSeparator indexContextSeparator;
	private ToolStripMenuItem deleteIndexContextItem;
	private TextBox indexPath_TextBox;
	private Label indexPath_Label;
	private TextBox indexTitle_TextBox;
	private Label indexTitle_Label;
	private GroupBox nodeGroupBox;
	private GroupBox indexGroupBox;
	private ToolStripMenuItem menu_save;
	private Button windowStyles_Button;
	private ToolStripComboBox toolStripComboBox;
	private ToolStripLabel toolStripLabel;
	private ToolStripSeparator mainToolSeparator2;
	private ToolStripSeparator titleContextSeparator2;
	private ToolStripMenuItem replaceTextContextItem;
	private ToolStripMenuItem toolsContextItem;
	private ToolStripMenuItem cleanTagsContextItem;
	private ToolStripMenuItem openWithToolContextItem;
	private ToolStripMenuItem fixLinksContextItem;
	private ToolStripMenuItem changeCaseContextItem;
	#endregion

	#region private variables
	/// <summary>
	/// Created in MainformLoad and shown by the About menu item.
	/// </summary>
	private SplashForm splashForm;
	/// <summary>
	/// Created once in MainformLoad and kept for the form's lifetime. ProjectSave reads its two
	/// checked lists and loadContentsTreeView sets them, so it has to exist before either one runs.
	/// </summary>
	private FlagSelectionForm flagForm;
	/// <summary>
	/// Full path of the project file. It starts as null, and MainformLoad sets it to empty. Every
	/// check compares it with string.Empty, so empty is the "no project" value.
	/// </summary>
	private string mainFilePath_;
	/// <summary>
	/// Unsaved-changes flag. It is changed only through setIsProjFileModified, which also refreshes
	/// the title bar.
	/// </summary>
	private bool isModified_;
	/// <summary>
	/// Indent depth shared by saveContentsNodes and saveIndexNodes. Each save sets it to zero
	/// before the outermost call.
	/// </summary>
	private int nodeDepth;
	/// <summary>
	/// Compiler process of the latest build. QuickOutputView polls it for exit, and
	/// OnBuildCompleteQuick cancels its output read.
	/// </summary>
	private Process buildProcess;
	/// <summary>
	/// Relative path last shown in the preview. UpdatePreview compares against it to skip a reload,
	/// and projectClose resets it.
	/// </summary>
	private string previewPath = string.Empty;
	/// <summary>
	/// Created with the form and reused by every build.
	/// </summary>
	private LogForm logForm = new LogForm();
	private readonly Color missingFileColour = Color.FromArgb(255,140,140);	// list colour of a file that is missing
	private readonly Color foundFileColour = Color.FromArgb(140,255,140);	// list colour of a file that was found
	/// <summary>
	/// Latest full snapshot of the build output. The reader thread writes it in buildString, and
	/// the UI timer reads it in QuickOutputView.
	/// </summary>
	private volatile string outputString = string.Empty;
	/// <summary>
	/// A Windows Forms timer raises Tick on the UI thread, so its handler can update the log
	/// window's controls directly.
	/// </summary>
	private System.Windows.Forms.Timer buildOutputViewTimer = new System.Windows.Forms.Timer();
	/// <summary>
	/// Only buildString appends to this buffer, on the process reader thread. ProjectBuild empties
	/// it before reading starts.
	/// </summary>
	private StringBuilder buildCapture = new StringBuilder(10000);
	#endregion

	public MainForm2()
	{
		InitializeComponent();
	}
	
	/// <summary>
	/// The designer container owns the two image lists and the two context menus created with it.
	/// The base call then disposes the child controls.
	/// </summary>
	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
			components.Dispose();

		base.Dispose(disposing);
	}

	#region designer
	/// <summary>
	/// Builds every control, menu and toolbar and wires their event handlers. All names, captions,
	/// filters and resource keys come from StringTable by number. Layout is suspended while
	/// controls are added and resumed once at the end. Handlers hooked here, such as OnFieldChanged
	/// on the option boxes and check boxes, also fire later when code assigns those controls, for
	/// example in MainformLoad, projectClose and openFile.
	/// </summary>
	private void InitializeComponent()
	{
		components = new System.ComponentModel.Container();
		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm2));
		statusStrip = new StatusStrip();
		statusLabel = new ToolStripStatusLabel();
		treeImageList = new ImageList(components);
		treeContextMenu = new ContextMenuStrip(components);
		addFilesContextItem = new ToolStripMenuItem();
		renameContextItem = new ToolStripMenuItem();
		setDefaultTopicContextItem = new ToolStripMenuItem();
		openFileContextItem = new ToolStripMenuItem();
		treeContextSeparator1 = new ToolStripSeparator();
		addToIndexContextItem = new ToolStripMenuItem();
		titleContextItem = new ToolStripMenuItem();
		titleFromFileNameContextItem = new ToolStripMenuItem();
		titleFromFullFileNameContextItem = new ToolStripMenuItem();
		titleContextSeparator1 = new ToolStripSeparator();
		titleFromFirstTagContextItem = new ToolStripMenuItem();
		titleFromSecondTagContextItem = new ToolStripMenuItem();
		titleFromThirdTagContextItem = new ToolStripMenuItem();
		titleContextSeparator2 = new ToolStripSeparator();
		replaceTextContextItem = new ToolStripMenuItem();
		changeCaseContextItem = new ToolStripMenuItem();
		toolsContextItem = new ToolStripMenuItem();
		openWithToolContextItem = new ToolStripMenuItem();
		cleanTagsContextItem = new ToolStripMenuItem();
		fixLinksContextItem = new ToolStripMenuItem();
		deleteContextItem = new ToolStripMenuItem();
		indexImageList = new ImageList(components);
		indexContextMenu = new ContextMenuStrip(components);
		renameIndexContextItem = new ToolStripMenuItem();
		openIndexFileContextItem = new ToolStripMenuItem();
		indexContextSeparator = new ToolStripSeparator();
		deleteIndexContextItem = new ToolStripMenuItem();
		toolStripContainer = new ToolStripContainer();
		sideToolStrip = new ToolStrip();
		tbAddToList = new ToolStripButton();
		sideSeparator = new ToolStripSeparator();
		tbAddNodes = new ToolStripButton();
		tbNewNode = new ToolStripButton();
		tbDelete = new ToolStripButton();
		mainMenu = new MenuStrip();
		menu_file = new ToolStripMenuItem();
		menu_new = new ToolStripMenuItem();
		menu_open = new ToolStripMenuItem();
		menu_save = new ToolStripMenuItem();
		fileMenuSeparator = new ToolStripSeparator();
		menu_exit = new ToolStripMenuItem();
		menu_view = new ToolStripMenuItem();
		menu_showIndex = new ToolStripMenuItem();
		menu_helpRoot = new ToolStripMenuItem();
		menu_help = new ToolStripMenuItem();
		menu_about = new ToolStripMenuItem();
		mainToolStrip = new ToolStrip();
		tbNew = new ToolStripButton();
		tbOpen = new ToolStripButton();
		tbSave = new ToolStripButton();
		mainToolSeparator1 = new ToolStripSeparator();
		tbBuild = new ToolStripButton();
		tbHelp = new ToolStripButton();
		tbRun = new ToolStripButton();
		mainToolSeparator2 = new ToolStripSeparator();
		toolStripLabel = new ToolStripLabel();
		toolStripComboBox = new ToolStripComboBox();
		mainSplit = new SplitContainer();
		treeSplit = new SplitContainer();
		treeView_main = new NodeTree();
		treeView_index = new NodeTree();
		tabControl_Main = new TabControl();
		tabPage_Node = new TabPage();
		nodeGroupBox = new GroupBox();
		nodeExtra_TextBox = new TextBox();
		nodeTitle_Label = new Label();
		nodeHidden_TextBox = new TextBox();
		nodeTitle_TextBox = new TextBox();
		nodeHidden_Label = new Label();
		nodePath_Label = new Label();
		nodePath_TextBox = new TextBox();
		nodeExtra_Label = new Label();
		indexGroupBox = new GroupBox();
		indexTitle_TextBox = new TextBox();
		indexPath_TextBox = new TextBox();
		indexTitle_Label = new Label();
		indexPath_Label = new Label();
		tabPage_Preview = new TabPage();
		webBrowserQKView = new WebBrowser();
		tabPage_Files = new TabPage();
		children_ListView = new ListView();
		fileNameColumn = new ColumnHeader();
		filePathColumn = new ColumnHeader();
		tabPage_Options = new TabPage();
		windowGroupBox = new GroupBox();
		window_ComboBox = new ComboBox();
		window_Label = new Label();
		window_Button = new Button();
		generalGroupBox = new GroupBox();
		language_Label = new Label();
		language_ComboBox = new ComboBox();
		font_Label = new Label();
		font_TextBox = new TextBox();
		charset_ComboBox = new ComboBox();
		setDefaultTopic_Button = new Button();
		charset_Label = new Label();
		defaultTopic_TextBox = new TextBox();
		title_Label = new Label();
		defaultTopic_Label = new Label();
		title_TextBox = new TextBox();
		font_Button = new Button();
		contentsGroupBox = new GroupBox();
		windowStyles_Button = new Button();
		imageType_ComboBox = new ComboBox();
		imageType_Label = new Label();
		backColour_Label = new Label();
		backColour_Button = new Button();
		foreColour_Button = new Button();
		foreColour_Label = new Label();
		tabPage_Project = new TabPage();
		compiler_Button = new Button();
		compiler_TextBox = new TextBox();
		compiler_Label = new Label();
		index_Button = new Button();
		index_TextBox = new TextBox();
		index_Label = new Label();
		contents_Button = new Button();
		contents_TextBox = new TextBox();
		contents_Label = new Label();
		primaryFile_Button = new Button();
		primaryFileBox = new TextBox();
		primaryFile_Label = new Label();
		binaryIndex_CheckBox = new CheckBox();
		compileOption3_CheckBox = new CheckBox();
		binaryTOC_CheckBox = new CheckBox();
		compileOption1_CheckBox = new CheckBox();
		compileOption2_CheckBox = new CheckBox();
		logFile_Button = new Button();
		logFile_TextBox = new TextBox();
		logFile_Label = new Label();
		statusStrip.SuspendLayout();
		treeContextMenu.SuspendLayout();
		indexContextMenu.SuspendLayout();
		toolStripContainer.ContentPanel.SuspendLayout();
		toolStripContainer.LeftToolStripPanel.SuspendLayout();
		toolStripContainer.TopToolStripPanel.SuspendLayout();
		toolStripContainer.SuspendLayout();
		sideToolStrip.SuspendLayout();
		mainMenu.SuspendLayout();
		mainToolStrip.SuspendLayout();
		mainSplit.Panel1.SuspendLayout();
		mainSplit.Panel2.SuspendLayout();
		mainSplit.SuspendLayout();
		treeSplit.Panel1.SuspendLayout();
		treeSplit.Panel2.SuspendLayout();
		treeSplit.SuspendLayout();
		tabControl_Main.SuspendLayout();
		tabPage_Node.SuspendLayout();
		nodeGroupBox.SuspendLayout();
		indexGroupBox.SuspendLayout();
		tabPage_Preview.SuspendLayout();
		tabPage_Files.SuspendLayout();
		tabPage_Options.SuspendLayout();
		windowGroupBox.SuspendLayout();
		generalGroupBox.SuspendLayout();
		contentsGroupBox.SuspendLayout();
		tabPage_Project.SuspendLayout();
		this.SuspendLayout();
		// statusStrip
		statusStrip.Items.AddRange(new ToolStripItem[] { statusLabel });
		statusStrip.Location = new Point(0, 447);
		statusStrip.Name = StringTable.GetString(2107973371);
		statusStrip.Size = new Size(695, 22);
		statusStrip.TabIndex = 1;
		statusStrip.Text = StringTable.GetString(2107973371);
		// statusLabel
		statusLabel.BorderSides = ToolStripStatusLabelBorderSides.Right;
		statusLabel.Name = StringTable.GetString(2107973382);
		statusLabel.Size = new Size(20, 17);
		statusLabel.Text = StringTable.GetString(2107973403);
		// treeImageList
		treeImageList.ImageStream = (ImageListStreamer)resources.GetObject(StringTable.GetString(2107973393));
		treeImageList.TransparentColor = Color.Fuchsia;
		treeImageList.Images.SetKeyName(0, StringTable.GetString(2107973426));
		treeImageList.Images.SetKeyName(1, StringTable.GetString(2107973445));
		treeImageList.Images.SetKeyName(2, StringTable.GetString(2107973460));
		// treeContextMenu
		treeContextMenu.Items.AddRange(new ToolStripItem[] {
			addFilesContextItem,
			renameContextItem,
			setDefaultTopicContextItem,
			openFileContextItem,
			treeContextSeparator1,
			addToIndexContextItem,
			titleContextItem,
			toolsContextItem,
			deleteContextItem });
		treeContextMenu.Name = StringTable.GetString(2107973479);
		treeContextMenu.Size = new Size(188, 186);
		treeContextMenu.Opening += new System.ComponentModel.CancelEventHandler(DocContextMenu_Opening);
		// addFilesContextItem
		addFilesContextItem.Name = StringTable.GetString(2107973519);
		addFilesContextItem.Size = new Size(187, 22);
		addFilesContextItem.Text = StringTable.GetString(2107973551);
		addFilesContextItem.Click += new EventHandler(AddFilesMenu_Click);
		// renameContextItem
		renameContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107973563));
		renameContextItem.Name = StringTable.GetString(2107973595);
		renameContextItem.Size = new Size(187, 22);
		renameContextItem.Text = StringTable.GetString(2107973601);
		renameContextItem.Click += new EventHandler(RenameMenu_Click);
		// setDefaultTopicContextItem
		setDefaultTopicContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107973619));
		setDefaultTopicContextItem.Name = StringTable.GetString(2107972664);
		setDefaultTopicContextItem.Size = new Size(187, 22);
		setDefaultTopicContextItem.Text = StringTable.GetString(2107972711);
		setDefaultTopicContextItem.Click += new EventHandler(SetDefaultTopicMenu_Click);
		// openFileContextItem
		openFileContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107972744));
		openFileContextItem.Name = StringTable.GetString(2107972772);
		openFileContextItem.Size = new Size(187, 22);
		openFileContextItem.Text = StringTable.GetString(2107972806);
		openFileContextItem.Click += new EventHandler(OpenFileMenu_Click);
		// treeContextSeparator1
		treeContextSeparator1.Name = StringTable.GetString(2107972824);
		treeContextSeparator1.Size = new Size(184, 6);
		// addToIndexContextItem
		addToIndexContextItem.Name = StringTable.GetString(2107972862);
		addToIndexContextItem.Size = new Size(187, 22);
		addToIndexContextItem.Text = StringTable.GetString(2107972893);
		addToIndexContextItem.Click += new EventHandler(AddToIndex_Click);
		// titleContextItem
		titleContextItem.DropDownItems.AddRange(new ToolStripItem[] {
			titleFromFileNameContextItem,
			titleFromFullFileNameContextItem,
			titleContextSeparator1,
			titleFromFirstTagContextItem,
			titleFromSecondTagContextItem,
			titleFromThirdTagContextItem,
			titleContextSeparator2,
			replaceTextContextItem,
			changeCaseContextItem });
		titleContextItem.Name = StringTable.GetString(2107972904);
		titleContextItem.Size = new Size(187, 22);
		titleContextItem.Text = StringTable.GetString(2107972934);
		// titleFromFileNameContextItem
		titleFromFileNameContextItem.Name = StringTable.GetString(2107972972);
		titleFromFileNameContextItem.Size = new Size(192, 22);
		titleFromFileNameContextItem.Text = StringTable.GetString(2107973004);
		titleFromFileNameContextItem.Click += new EventHandler(TitleFromFileNameWithoutExtension_Click);
		// titleFromFullFileNameContextItem
		titleFromFullFileNameContextItem.Name = StringTable.GetString(2107973021);
		titleFromFullFileNameContextItem.Size = new Size(192, 22);
		titleFromFullFileNameContextItem.Text = StringTable.GetString(2107973042);
		titleFromFullFileNameContextItem.Click += new EventHandler(TitleFromFileName_Click);
		// titleContextSeparator1
		titleContextSeparator1.Name = StringTable.GetString(2107973079);
		titleContextSeparator1.Size = new Size(189, 6);
		// titleFromFirstTagContextItem
		titleFromFirstTagContextItem.Name = StringTable.GetString(2107973117);
		titleFromFirstTagContextItem.Size = new Size(192, 22);
		titleFromFirstTagContextItem.Text = StringTable.GetString(2107970070);
		titleFromFirstTagContextItem.Click += new EventHandler(TitleFromFirstTag_Click);
		// titleFromSecondTagContextItem
		titleFromSecondTagContextItem.Name = StringTable.GetString(2107970081);
		titleFromSecondTagContextItem.Size = new Size(192, 22);
		titleFromSecondTagContextItem.Text = StringTable.GetString(2107970139);
		titleFromSecondTagContextItem.Click += new EventHandler(TitleFromSecondTag_Click);
		// titleFromThirdTagContextItem
		titleFromThirdTagContextItem.Name = StringTable.GetString(2107970144);
		titleFromThirdTagContextItem.Size = new Size(192, 22);
		titleFromThirdTagContextItem.Text = StringTable.GetString(2107970202);
		titleFromThirdTagContextItem.Click += new EventHandler(TitleFromThirdTag_Click);
		// titleContextSeparator2
		titleContextSeparator2.Name = StringTable.GetString(2107970211);
		titleContextSeparator2.Size = new Size(189, 6);
		// replaceTextContextItem
		replaceTextContextItem.Name = StringTable.GetString(2107970249);
		replaceTextContextItem.Size = new Size(192, 22);
		replaceTextContextItem.Text = StringTable.GetString(2107970261);
		replaceTextContextItem.Click += new EventHandler(ReplaceText_Click);
		// changeCaseContextItem
		changeCaseContextItem.Name = StringTable.GetString(2107970299);
		changeCaseContextItem.Size = new Size(192, 22);
		changeCaseContextItem.Text = StringTable.GetString(2107970333);
		changeCaseContextItem.Click += new EventHandler(ChangeCase_Click);
		// toolsContextItem
		toolsContextItem.DropDownItems.AddRange(new ToolStripItem[] {
			openWithToolContextItem,
			cleanTagsContextItem,
			fixLinksContextItem });
		toolsContextItem.Name = StringTable.GetString(2107970342);
		toolsContextItem.Size = new Size(187, 22);
		toolsContextItem.Text = StringTable.GetString(2107970370);
		// openWithToolContextItem
		openWithToolContextItem.Name = StringTable.GetString(2107970409);
		openWithToolContextItem.Size = new Size(227, 22);
		openWithToolContextItem.Text = StringTable.GetString(2107970439);
		openWithToolContextItem.Click += new EventHandler(OpenWithTool_Click);
		// cleanTagsContextItem
		cleanTagsContextItem.Name = StringTable.GetString(2107970450);
		cleanTagsContextItem.Size = new Size(227, 22);
		cleanTagsContextItem.Text = StringTable.GetString(2107970506);
		cleanTagsContextItem.Click += new EventHandler(CleanTags_Click);
		// fixLinksContextItem
		fixLinksContextItem.Name = StringTable.GetString(2107970534);
		fixLinksContextItem.Size = new Size(227, 22);
		fixLinksContextItem.Text = StringTable.GetString(2107969559);
		fixLinksContextItem.Click += new EventHandler(FixLinks_Click);
		// deleteContextItem
		deleteContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107969587));
		deleteContextItem.Name = StringTable.GetString(2107969647);
		deleteContextItem.Size = new Size(187, 22);
		deleteContextItem.Text = StringTable.GetString(2107969649);
		deleteContextItem.Click += new EventHandler(DeleteMenu_Click);
		// indexImageList
		indexImageList.ImageStream = (ImageListStreamer)resources.GetObject(StringTable.GetString(2107969688));
		indexImageList.TransparentColor = Color.Transparent;
		indexImageList.Images.SetKeyName(0, StringTable.GetString(2107969725));
		indexImageList.Images.SetKeyName(1, StringTable.GetString(2107969725));
		indexImageList.Images.SetKeyName(2, StringTable.GetString(2107969725));
		// indexContextMenu
		indexContextMenu.Items.AddRange(new ToolStripItem[] {
			renameIndexContextItem,
			openIndexFileContextItem,
			indexContextSeparator,
			deleteIndexContextItem });
		indexContextMenu.Name = StringTable.GetString(2107973479);
		indexContextMenu.Size = new Size(161, 76);
		indexContextMenu.Opening += new System.ComponentModel.CancelEventHandler(IndexContextMenu_Opening);
		// renameIndexContextItem
		renameIndexContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107969737));
		renameIndexContextItem.Name = StringTable.GetString(2107969749);
		renameIndexContextItem.Size = new Size(160, 22);
		renameIndexContextItem.Text = StringTable.GetString(2107973601);
		renameIndexContextItem.Click += new EventHandler(RenameIndexNode_Click);
		// openIndexFileContextItem
		openIndexFileContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107969767));
		openIndexFileContextItem.Name = StringTable.GetString(2107969779);
		openIndexFileContextItem.Size = new Size(160, 22);
		openIndexFileContextItem.Text = StringTable.GetString(2107972806);
		openIndexFileContextItem.Click += new EventHandler(OpenIndexFile_Click);
		// indexContextSeparator
		indexContextSeparator.Name = StringTable.GetString(2107969797);
		indexContextSeparator.Size = new Size(157, 6);
		// deleteIndexContextItem
		deleteIndexContextItem.Image = (Image)resources.GetObject(StringTable.GetString(2107969835));
		deleteIndexContextItem.Name = StringTable.GetString(2107969847);
		deleteIndexContextItem.Size = new Size(160, 22);
		deleteIndexContextItem.Text = StringTable.GetString(2107969649);
		deleteIndexContextItem.Click += new EventHandler(DeleteIndexNodes_Click);
		// toolStripContainer
		toolStripContainer.ContentPanel.Controls.Add(mainSplit);
		toolStripContainer.ContentPanel.Size = new Size(671, 398);
		toolStripContainer.Dock = DockStyle.Fill;
		toolStripContainer.LeftToolStripPanel.Controls.Add(sideToolStrip);
		toolStripContainer.Location = new Point(0, 0);
		toolStripContainer.Name = StringTable.GetString(2107969865);
		toolStripContainer.Size = new Size(695, 447);
		toolStripContainer.TabIndex = 3;
		toolStripContainer.Text = StringTable.GetString(2107969865);
		toolStripContainer.TopToolStripPanel.Controls.Add(mainMenu);
		toolStripContainer.TopToolStripPanel.Controls.Add(mainToolStrip);
		// sideToolStrip
		sideToolStrip.Dock = DockStyle.None;
		sideToolStrip.Items.AddRange(new ToolStripItem[] {
			tbAddToList,
			sideSeparator,
			tbAddNodes,
			tbNewNode,
			tbDelete });
		sideToolStrip.Location = new Point(0, 3);
		sideToolStrip.Name = StringTable.GetString(2107969903);
		sideToolStrip.Size = new Size(24, 109);
		sideToolStrip.TabIndex = 0;
		// tbAddToList
		tbAddToList.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbAddToList.Image = (Image)resources.GetObject(StringTable.GetString(2107969916));
		tbAddToList.ImageTransparentColor = Color.White;
		tbAddToList.Name = StringTable.GetString(2107969921);
		tbAddToList.Size = new Size(30, 20);
		tbAddToList.Text = StringTable.GetString(2107969960);
		tbAddToList.Click += new EventHandler(AddFilesToList);
		// sideSeparator
		sideSeparator.Name = StringTable.GetString(2107969998);
		sideSeparator.Size = new Size(30, 6);
		// tbAddNodes
		tbAddNodes.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbAddNodes.Image = (Image)resources.GetObject(StringTable.GetString(2107970004));
		tbAddNodes.ImageTransparentColor = Color.Magenta;
		tbAddNodes.Name = StringTable.GetString(2107970017);
		tbAddNodes.Size = new Size(30, 20);
		tbAddNodes.Text = StringTable.GetString(2107970032);
		tbAddNodes.Click += new EventHandler(AddFilesAsNodes);
		// tbNewNode
		tbNewNode.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbNewNode.Image = (Image)resources.GetObject(StringTable.GetString(2107971089));
		tbNewNode.ImageTransparentColor = Color.Magenta;
		tbNewNode.Name = StringTable.GetString(2107971126);
		tbNewNode.Size = new Size(30, 20);
		tbNewNode.Text = StringTable.GetString(2107971141);
		tbNewNode.Click += new EventHandler(NewNode);
		// tbDelete
		tbDelete.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbDelete.Image = (Image)resources.GetObject(StringTable.GetString(2107971182));
		tbDelete.ImageTransparentColor = Color.Magenta;
		tbDelete.Name = StringTable.GetString(2107971197);
		tbDelete.Size = new Size(30, 20);
		tbDelete.Text = StringTable.GetString(2107971214);
		tbDelete.Click += new EventHandler(DeleteNodes_Click);
		// mainMenu
		mainMenu.BackColor = SystemColors.ControlLightLight;
		mainMenu.Dock = DockStyle.None;
		mainMenu.GripStyle = ToolStripGripStyle.Visible;
		mainMenu.Items.AddRange(new ToolStripItem[] {
			menu_file,
			menu_view,
			menu_helpRoot });
		mainMenu.Location = new Point(0, 0);
		mainMenu.Name = StringTable.GetString(2107971241);
		mainMenu.Size = new Size(695, 24);
		mainMenu.TabIndex = 3;
		mainMenu.Text = StringTable.GetString(2107971241);
		// menu_file
		menu_file.DropDownItems.AddRange(new ToolStripItem[] {
			menu_new,
			menu_open,
			menu_save,
			fileMenuSeparator,
			menu_exit });
		menu_file.Name = StringTable.GetString(2107971254);
		menu_file.Size = new Size(35, 20);
		menu_file.Text = StringTable.GetString(2107971290);
		// menu_new
		menu_new.Image = (Image)resources.GetObject(StringTable.GetString(2107971310));
		menu_new.Name = StringTable.GetString(2107971333);
		menu_new.ShortcutKeys = Keys.N | Keys.Control;
		menu_new.Size = new Size(207, 22);
		menu_new.Text = StringTable.GetString(2107971390);
		menu_new.Click += new EventHandler(mainMenu_New);
		// menu_open
		menu_open.Image = (Image)resources.GetObject(StringTable.GetString(2107971401));
		menu_open.Name = StringTable.GetString(2107971454);
		menu_open.ShortcutKeys = Keys.O | Keys.Control;
		menu_open.Size = new Size(207, 22);
		menu_open.Text = StringTable.GetString(2107971485);
		menu_open.Click += new EventHandler(mainMenu_Open);
		// menu_save
		menu_save.Image = (Image)resources.GetObject(StringTable.GetString(2107971497));
		menu_save.Name = StringTable.GetString(2107971550);
		menu_save.ShortcutKeys = Keys.S | Keys.Control;
		menu_save.Size = new Size(207, 22);
		menu_save.Text = StringTable.GetString(2107971581);
		menu_save.Click += new EventHandler(mainMenu_Save);
		// fileMenuSeparator
		fileMenuSeparator.Name = StringTable.GetString(2107970569);
		fileMenuSeparator.Size = new Size(204, 6);
		// menu_exit
		menu_exit.Name = StringTable.GetString(2107970607);
		menu_exit.Size = new Size(207, 22);
		menu_exit.Text = StringTable.GetString(2107970611);
		menu_exit.Click += new EventHandler(mainMenu_Exit);
		// menu_view
		menu_view.DropDownItems.AddRange(new ToolStripItem[] { menu_showIndex });
		menu_view.Name = StringTable.GetString(2107970631);
		menu_view.Size = new Size(41, 20);
		menu_view.Text = StringTable.GetString(2107970667);
		// menu_showIndex
		menu_showIndex.Checked = true;
		menu_showIndex.CheckOnClick = true;
		menu_showIndex.CheckState = CheckState.Checked;
		menu_showIndex.Name = StringTable.GetString(2107970687);
		menu_showIndex.Size = new Size(154, 22);
		menu_showIndex.Text = StringTable.GetString(2107970714);
		menu_showIndex.Click += new EventHandler(mainMenu_ShowIndex);
		// menu_helpRoot
		menu_helpRoot.DropDownItems.AddRange(new ToolStripItem[] {
			menu_help,
			menu_about });
		menu_helpRoot.Name = StringTable.GetString(2107970726);
		menu_helpRoot.Size = new Size(40, 20);
		menu_helpRoot.Text = StringTable.GetString(2107970762);
		// menu_help
		menu_help.Image = (Image)resources.GetObject(StringTable.GetString(2107970782));
		menu_help.Name = StringTable.GetString(2107970813);
		menu_help.ShortcutKeys = Keys.F1;
		menu_help.Size = new Size(125, 22);
		menu_help.Text = StringTable.GetString(2107970762);
		menu_help.Click += new EventHandler(mainMenu_Help);
		// menu_about
		menu_about.Image = (Image)resources.GetObject(StringTable.GetString(2107970846));
		menu_about.ImageTransparentColor = Color.Fuchsia;
		menu_about.Name = StringTable.GetString(2107970877);
		menu_about.Size = new Size(125, 22);
		menu_about.Text = StringTable.GetString(2107970910);
		menu_about.Click += new EventHandler(mainMenu_About);
		// mainToolStrip
		mainToolStrip.Dock = DockStyle.None;
		mainToolStrip.Items.AddRange(new ToolStripItem[] {
			tbNew,
			tbOpen,
			tbSave,
			mainToolSeparator1,
			tbBuild,
			tbHelp,
			tbRun,
			mainToolSeparator2,
			toolStripLabel,
			toolStripComboBox });
		mainToolStrip.Location = new Point(0, 24);
		mainToolStrip.Name = StringTable.GetString(2107970899);
		mainToolStrip.Size = new Size(695, 25);
		mainToolStrip.Stretch = true;
		mainToolStrip.TabIndex = 0;
		// tbNew
		tbNew.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbNew.Image = (Image)resources.GetObject(StringTable.GetString(2107970912));
		tbNew.ImageTransparentColor = Color.Magenta;
		tbNew.Name = StringTable.GetString(2107970928);
		tbNew.Size = new Size(23, 22);
		tbNew.Text = StringTable.GetString(2107970950);
		tbNew.Click += new EventHandler(ProjectNew);
		// tbOpen
		tbOpen.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbOpen.Image = (Image)resources.GetObject(StringTable.GetString(2107970964));
		tbOpen.ImageTransparentColor = Color.Magenta;
		tbOpen.Name = StringTable.GetString(2107970981);
		tbOpen.Size = new Size(23, 22);
		tbOpen.Text = StringTable.GetString(2107971000);
		tbOpen.Click += new EventHandler(ProjectOpen);
		// tbSave
		tbSave.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbSave.Image = (Image)resources.GetObject(StringTable.GetString(2107971015));
		tbSave.ImageTransparentColor = Color.Magenta;
		tbSave.Name = StringTable.GetString(2107971028);
		tbSave.Size = new Size(23, 22);
		tbSave.Text = StringTable.GetString(2107971051);
		tbSave.Click += new EventHandler(ProjectSave);
		// mainToolSeparator1
		mainToolSeparator1.Name = StringTable.GetString(2107971062);
		mainToolSeparator1.Size = new Size(6, 25);
		// tbBuild
		tbBuild.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbBuild.Image = (Image)resources.GetObject(StringTable.GetString(2107968028));
		tbBuild.ImageTransparentColor = Color.Magenta;
		tbBuild.Name = StringTable.GetString(2107968042);
		tbBuild.Size = new Size(23, 22);
		tbBuild.Text = StringTable.GetString(2107968062);
		tbBuild.Click += new EventHandler(ProjectBuild);
		// tbHelp
		tbHelp.Alignment = ToolStripItemAlignment.Right;
		tbHelp.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbHelp.Image = (Image)resources.GetObject(StringTable.GetString(2107968075));
		tbHelp.ImageTransparentColor = Color.Magenta;
		tbHelp.Name = StringTable.GetString(2107968108);
		tbHelp.Size = new Size(23, 22);
		tbHelp.Text = StringTable.GetString(2107968119);
		tbHelp.Click += new EventHandler(ShowHelp);
		// tbRun
		tbRun.DisplayStyle = ToolStripItemDisplayStyle.Image;
		tbRun.Image = (Image)resources.GetObject(StringTable.GetString(2107968138));
		tbRun.ImageTransparentColor = Color.Magenta;
		tbRun.Name = StringTable.GetString(2107968150);
		tbRun.Size = new Size(23, 22);
		tbRun.Text = StringTable.GetString(2107968168);
		tbRun.Click += new EventHandler(RunCompiledFile);
		// mainToolSeparator2
		mainToolSeparator2.Margin = new Padding(50, 0, 0, 0);
		mainToolSeparator2.Name = StringTable.GetString(2107968176);
		mainToolSeparator2.Size = new Size(6, 25);
		// toolStripLabel
		toolStripLabel.Name = StringTable.GetString(2107968214);
		toolStripLabel.Size = new Size(75, 22);
		toolStripLabel.Text = StringTable.GetString(2107968224);
		// toolStripComboBox
		toolStripComboBox.BackColor = Color.FromArgb(128, 128, 255);
		toolStripComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
		toolStripComboBox.Enabled = false;
		toolStripComboBox.Name = StringTable.GetString(2107968266);
		toolStripComboBox.Size = new Size(121, 25);
		// mainSplit
		mainSplit.BackColor = Color.FromArgb(64, 64, 64);
		mainSplit.Dock = DockStyle.Fill;
		mainSplit.Location = new Point(0, 0);
		mainSplit.Name = StringTable.GetString(2107968280);
		mainSplit.Panel1.Controls.Add(treeSplit);
		mainSplit.Panel2.BackColor = SystemColors.Control;
		mainSplit.Panel2.Controls.Add(tabControl_Main);
		mainSplit.Size = new Size(671, 398);
		mainSplit.SplitterDistance = 259;
		mainSplit.SplitterWidth = 9;
		mainSplit.TabIndex = 0;
		// treeSplit
		treeSplit.BackColor = Color.Gray;
		treeSplit.ContextMenuStrip = indexContextMenu;
		treeSplit.Dock = DockStyle.Fill;
		treeSplit.Location = new Point(0, 0);
		treeSplit.Name = StringTable.GetString(2107968290);
		treeSplit.Orientation = Orientation.Horizontal;
		treeSplit.Panel1.Controls.Add(treeView_main);
		treeSplit.Panel2.Controls.Add(treeView_index);
		treeSplit.Size = new Size(259, 398);
		treeSplit.SplitterDistance = 217;
		treeSplit.SplitterWidth = 9;
		treeSplit.TabIndex = 1;
		// treeView_main
		treeView_main.AllowDrop = true;
		treeView_main.ContextMenuStrip = treeContextMenu;
		treeView_main.Dock = DockStyle.Fill;
		treeView_main.HideSelection = false;
		treeView_main.ImageIndex = 0;
		treeView_main.ImageList = treeImageList;
		treeView_main.LabelEdit = true;
		treeView_main.Location = new Point(0, 0);
		treeView_main.Name = StringTable.GetString(2107968332);
		treeView_main.SelectedImageIndex = 0;
		treeView_main.SetSelectedNodes((List<TreeNode>)resources.GetObject(StringTable.GetString(2107968348)));
		treeView_main.SetSelectionForeColor(Color.Empty);
		treeView_main.SetSelectionBackColor(Color.Empty);
		treeView_main.Size = new Size(259, 217);
		treeView_main.TabIndex = 0;
		treeView_main.AfterLabelEdit += new NodeLabelEditEventHandler(treeView_AfterLabelEdit);
		treeView_main.BeforeExpand += new TreeViewCancelEventHandler(treeView_BeforeExpand);
		treeView_main.BeforeCollapse += new TreeViewCancelEventHandler(treeView_BeforeCollapse);
		treeView_main.AfterSelect += new TreeViewEventHandler(treeView_AfterSelect);
		// treeView_index
		treeView_index.AllowDrop = true;
		treeView_index.Dock = DockStyle.Fill;
		treeView_index.ImageIndex = 0;
		treeView_index.ImageList = indexImageList;
		treeView_index.LabelEdit = true;
		treeView_index.Location = new Point(0, 0);
		treeView_index.Name = StringTable.GetString(2107968382);
		treeView_index.SelectedImageIndex = 0;
		treeView_index.SetSelectedNodes((List<TreeNode>)resources.GetObject(StringTable.GetString(2107968398)));
		treeView_index.SetSelectionForeColor(Color.Empty);
		treeView_index.SetSelectionBackColor(Color.Empty);
		treeView_index.ShowLines = false;
		treeView_index.Size = new Size(259, 172);
		treeView_index.TabIndex = 0;
		treeView_index.AfterLabelEdit += new NodeLabelEditEventHandler(indexTree_AfterLabelEdit);
		treeView_index.AfterSelect += new TreeViewEventHandler(indexTree_AfterSelect);
		// tabControl_Main
		tabControl_Main.Controls.Add(tabPage_Node);
		tabControl_Main.Controls.Add(tabPage_Preview);
		tabControl_Main.Controls.Add(tabPage_Files);
		tabControl_Main.Controls.Add(tabPage_Options);
		tabControl_Main.Controls.Add(tabPage_Project);
		tabControl_Main.Dock = DockStyle.Fill;
		tabControl_Main.Location = new Point(0, 0);
		tabControl_Main.Name = StringTable.GetString(2107968400);
		tabControl_Main.SelectedIndex = 0;
		tabControl_Main.Size = new Size(403, 398);
		tabControl_Main.TabIndex = 0;
		tabControl_Main.SelectedIndexChanged += new EventHandler(UpdatePreview);
		// tabPage_Node
		tabPage_Node.Controls.Add(nodeGroupBox);
		tabPage_Node.Controls.Add(indexGroupBox);
		tabPage_Node.Location = new Point(4, 22);
		tabPage_Node.Name = StringTable.GetString(2107968446);
		tabPage_Node.Padding = new Padding(3);
		tabPage_Node.Size = new Size(395, 372);
		tabPage_Node.TabIndex = 0;
		tabPage_Node.Text = StringTable.GetString(2107968433);
		tabPage_Node.UseVisualStyleBackColor = true;
		// nodeGroupBox
		nodeGroupBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		nodeGroupBox.Controls.Add(nodeExtra_TextBox);
		nodeGroupBox.Controls.Add(nodeTitle_Label);
		nodeGroupBox.Controls.Add(nodeHidden_TextBox);
		nodeGroupBox.Controls.Add(nodeTitle_TextBox);
		nodeGroupBox.Controls.Add(nodeHidden_Label);
		nodeGroupBox.Controls.Add(nodePath_Label);
		nodeGroupBox.Controls.Add(nodePath_TextBox);
		nodeGroupBox.Controls.Add(nodeExtra_Label);
		nodeGroupBox.Location = new Point(8, 19);
		nodeGroupBox.Name = StringTable.GetString(2107968472);
		nodeGroupBox.Size = new Size(379, 136);
		nodeGroupBox.TabIndex = 16;
		nodeGroupBox.TabStop = false;
		nodeGroupBox.Text = StringTable.GetString(2107968486);
		// nodeExtra_TextBox
		nodeExtra_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		nodeExtra_TextBox.Location = new Point(96, 82);
		nodeExtra_TextBox.Name = StringTable.GetString(2107967499);
		nodeExtra_TextBox.ReadOnly = true;
		nodeExtra_TextBox.Size = new Size(266, 20);
		nodeExtra_TextBox.TabIndex = 8;
		nodeExtra_TextBox.Visible = false;
		// nodeTitle_Label
		nodeTitle_Label.AutoSize = true;
		nodeTitle_Label.Location = new Point(12, 33);
		nodeTitle_Label.Name = StringTable.GetString(2107972483);
		nodeTitle_Label.Size = new Size(41, 13);
		nodeTitle_Label.TabIndex = 0;
		nodeTitle_Label.Text = StringTable.GetString(2107967512);
		// nodeHidden_TextBox
		nodeHidden_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		nodeHidden_TextBox.Location = new Point(96, 108);
		nodeHidden_TextBox.Name = StringTable.GetString(2107967533);
		nodeHidden_TextBox.ReadOnly = true;
		nodeHidden_TextBox.Size = new Size(266, 20);
		nodeHidden_TextBox.TabIndex = 10;
		nodeHidden_TextBox.Visible = false;
		// nodeTitle_TextBox
		nodeTitle_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		nodeTitle_TextBox.Location = new Point(96, 30);
		nodeTitle_TextBox.Name = StringTable.GetString(2107967548);
		nodeTitle_TextBox.ReadOnly = true;
		nodeTitle_TextBox.Size = new Size(266, 20);
		nodeTitle_TextBox.TabIndex = 4;
		// nodeHidden_Label
		nodeHidden_Label.AutoSize = true;
		nodeHidden_Label.Location = new Point(12, 111);
		nodeHidden_Label.Name = StringTable.GetString(2107967537);
		nodeHidden_Label.Size = new Size(41, 13);
		nodeHidden_Label.TabIndex = 9;
		nodeHidden_Label.Text = StringTable.GetString(2107967512);
		nodeHidden_Label.Visible = false;
		// nodePath_Label
		nodePath_Label.AutoSize = true;
		nodePath_Label.Location = new Point(12, 59);
		nodePath_Label.Name = StringTable.GetString(2107972512);
		nodePath_Label.Size = new Size(54, 13);
		nodePath_Label.TabIndex = 5;
		nodePath_Label.Text = StringTable.GetString(2107967554);
		// nodePath_TextBox
		nodePath_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		nodePath_TextBox.Location = new Point(96, 56);
		nodePath_TextBox.Name = StringTable.GetString(2107967571);
		nodePath_TextBox.ReadOnly = true;
		nodePath_TextBox.Size = new Size(266, 20);
		nodePath_TextBox.TabIndex = 6;
		// nodeExtra_Label
		nodeExtra_Label.AutoSize = true;
		nodeExtra_Label.Location = new Point(12, 85);
		nodeExtra_Label.Name = StringTable.GetString(2107967584);
		nodeExtra_Label.Size = new Size(58, 13);
		nodeExtra_Label.TabIndex = 7;
		nodeExtra_Label.Text = StringTable.GetString(2107967602);
		nodeExtra_Label.Visible = false;
		// indexGroupBox
		indexGroupBox.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
		indexGroupBox.Controls.Add(indexTitle_TextBox);
		indexGroupBox.Controls.Add(indexPath_TextBox);
		indexGroupBox.Controls.Add(indexTitle_Label);
		indexGroupBox.Controls.Add(indexPath_Label);
		indexGroupBox.Location = new Point(8, 258);
		indexGroupBox.Name = StringTable.GetString(2107967616);
		indexGroupBox.Size = new Size(379, 104);
		indexGroupBox.TabIndex = 15;
		indexGroupBox.TabStop = false;
		indexGroupBox.Text = StringTable.GetString(2107967660);
		// indexTitle_TextBox
		indexTitle_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		indexTitle_TextBox.Location = new Point(95, 35);
		indexTitle_TextBox.Name = StringTable.GetString(2107967695);
		indexTitle_TextBox.ReadOnly = true;
		indexTitle_TextBox.Size = new Size(267, 20);
		indexTitle_TextBox.TabIndex = 12;
		// indexPath_TextBox
		indexPath_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		indexPath_TextBox.Location = new Point(95, 61);
		indexPath_TextBox.Name = StringTable.GetString(2107967711);
		indexPath_TextBox.ReadOnly = true;
		indexPath_TextBox.Size = new Size(267, 20);
		indexPath_TextBox.TabIndex = 14;
		// indexTitle_Label
		indexTitle_Label.AutoSize = true;
		indexTitle_Label.Location = new Point(14, 38);
		indexTitle_Label.Name = StringTable.GetString(2107967723);
		indexTitle_Label.Size = new Size(41, 13);
		indexTitle_Label.TabIndex = 11;
		indexTitle_Label.Text = StringTable.GetString(2107967512);
		// indexPath_Label
		indexPath_Label.AutoSize = true;
		indexPath_Label.Location = new Point(14, 64);
		indexPath_Label.Name = StringTable.GetString(2107967741);
		indexPath_Label.Size = new Size(54, 13);
		indexPath_Label.TabIndex = 13;
		indexPath_Label.Text = StringTable.GetString(2107967554);
		// tabPage_Preview
		tabPage_Preview.Controls.Add(webBrowserQKView);
		tabPage_Preview.Location = new Point(4, 22);
		tabPage_Preview.Name = StringTable.GetString(2107967759);
		tabPage_Preview.Padding = new Padding(3);
		tabPage_Preview.Size = new Size(395, 372);
		tabPage_Preview.TabIndex = 1;
		tabPage_Preview.Text = StringTable.GetString(2107967774);
		tabPage_Preview.UseVisualStyleBackColor = true;
		// webBrowserQKView
		webBrowserQKView.Dock = DockStyle.Fill;
		webBrowserQKView.Location = new Point(3, 3);
		webBrowserQKView.MinimumSize = new Size(20, 20);
		webBrowserQKView.Name = StringTable.GetString(2107967791);
		webBrowserQKView.Size = new Size(389, 366);
		webBrowserQKView.TabIndex = 0;
		// tabPage_Files
		tabPage_Files.Controls.Add(children_ListView);
		tabPage_Files.Location = new Point(4, 22);
		tabPage_Files.Name = StringTable.GetString(2107967805);
		tabPage_Files.Size = new Size(395, 372);
		tabPage_Files.TabIndex = 4;
		tabPage_Files.Text = StringTable.GetString(2107967820);
		tabPage_Files.UseVisualStyleBackColor = true;
		// children_ListView
		children_ListView.Columns.AddRange(new ColumnHeader[] {
			fileNameColumn,
			filePathColumn });
		children_ListView.Dock = DockStyle.Fill;
		children_ListView.FullRowSelect = true;
		children_ListView.GridLines = true;
		children_ListView.Location = new Point(0, 0);
		children_ListView.Name = StringTable.GetString(2107967836);
		children_ListView.Size = new Size(395, 372);
		children_ListView.TabIndex = 0;
		children_ListView.UseCompatibleStateImageBehavior = false;
		children_ListView.View = View.Details;
		// fileNameColumn
		fileNameColumn.Text = StringTable.GetString(2107967852);
		fileNameColumn.Width = 200;
		// filePathColumn
		filePathColumn.Text = StringTable.GetString(2107967868);
		filePathColumn.Width = 600;
		// tabPage_Options
		tabPage_Options.AutoScroll = true;
		tabPage_Options.Controls.Add(windowGroupBox);
		tabPage_Options.Controls.Add(generalGroupBox);
		tabPage_Options.Controls.Add(contentsGroupBox);
		tabPage_Options.Location = new Point(4, 22);
		tabPage_Options.Name = StringTable.GetString(2107967884);
		tabPage_Options.Size = new Size(395, 372);
		tabPage_Options.TabIndex = 2;
		tabPage_Options.Text = StringTable.GetString(2107967903);
		tabPage_Options.UseVisualStyleBackColor = true;
		// windowGroupBox
		windowGroupBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		windowGroupBox.Controls.Add(window_ComboBox);
		windowGroupBox.Controls.Add(window_Label);
		windowGroupBox.Controls.Add(window_Button);
		windowGroupBox.Location = new Point(3, 268);
		windowGroupBox.Name = StringTable.GetString(2107967912);
		windowGroupBox.Size = new Size(379, 86);
		windowGroupBox.TabIndex = 23;
		windowGroupBox.TabStop = false;
		windowGroupBox.Text = StringTable.GetString(2107967928);
		// window_ComboBox
		window_ComboBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		window_ComboBox.DropDownHeight = 200;
		window_ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
		window_ComboBox.Enabled = false;
		window_ComboBox.FormattingEnabled = true;
		window_ComboBox.IntegralHeight = false;
		window_ComboBox.Location = new Point(90, 19);
		window_ComboBox.MaxDropDownItems = 15;
		window_ComboBox.Name = StringTable.GetString(2107967948);
		window_ComboBox.Size = new Size(232, 21);
		window_ComboBox.TabIndex = 18;
		// window_Label
		window_Label.AutoSize = true;
		window_Label.Location = new Point(9, 22);
		window_Label.Name = StringTable.GetString(2107967964);
		window_Label.Size = new Size(58, 13);
		window_Label.TabIndex = 19;
		window_Label.Text = StringTable.GetString(2107967982);
		// window_Button
		window_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		window_Button.Enabled = false;
		window_Button.FlatStyle = FlatStyle.Popup;
		window_Button.Location = new Point(330, 19);
		window_Button.Name = StringTable.GetString(2107967999);
		window_Button.Size = new Size(36, 20);
		window_Button.TabIndex = 20;
		window_Button.Text = StringTable.GetString(2107967985);
		window_Button.UseVisualStyleBackColor = true;
		// generalGroupBox
		generalGroupBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		generalGroupBox.Controls.Add(language_Label);
		generalGroupBox.Controls.Add(language_ComboBox);
		generalGroupBox.Controls.Add(font_Label);
		generalGroupBox.Controls.Add(font_TextBox);
		generalGroupBox.Controls.Add(charset_ComboBox);
		generalGroupBox.Controls.Add(setDefaultTopic_Button);
		generalGroupBox.Controls.Add(charset_Label);
		generalGroupBox.Controls.Add(defaultTopic_TextBox);
		generalGroupBox.Controls.Add(title_Label);
		generalGroupBox.Controls.Add(defaultTopic_Label);
		generalGroupBox.Controls.Add(title_TextBox);
		generalGroupBox.Controls.Add(font_Button);
		generalGroupBox.Location = new Point(3, 4);
		generalGroupBox.Name = StringTable.GetString(2107969031);
		generalGroupBox.Size = new Size(379, 174);
		generalGroupBox.TabIndex = 22;
		generalGroupBox.TabStop = false;
		generalGroupBox.Text = StringTable.GetString(2107969047);
		// language_Label
		language_Label.AutoSize = true;
		language_Label.Location = new Point(12, 22);
		language_Label.Name = StringTable.GetString(2107969065);
		language_Label.Size = new Size(61, 13);
		language_Label.TabIndex = 1;
		language_Label.Text = StringTable.GetString(2107969082);
		// language_ComboBox
		language_ComboBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		language_ComboBox.DropDownHeight = 200;
		language_ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
		language_ComboBox.FormattingEnabled = true;
		language_ComboBox.IntegralHeight = false;
		language_ComboBox.Items.AddRange(new object[] {
			StringTable.GetString(2107969099),
			StringTable.GetString(2107969106),
			StringTable.GetString(2107969150),
			StringTable.GetString(2107969160),
			StringTable.GetString(2107969172),
			StringTable.GetString(2107969212),
			StringTable.GetString(2107969223),
			StringTable.GetString(2107969232),
			StringTable.GetString(2107969290),
			StringTable.GetString(2107969312),
			StringTable.GetString(2107969354),
			StringTable.GetString(2107969369),
			StringTable.GetString(2107969381),
			StringTable.GetString(2107969415),
			StringTable.GetString(2107969448),
			StringTable.GetString(2107969481),
			StringTable.GetString(2107969512),
			StringTable.GetString(2107968523),
			StringTable.GetString(2107968553),
			StringTable.GetString(2107968585),
			StringTable.GetString(2107968617),
			StringTable.GetString(2107968645),
			StringTable.GetString(2107968702),
			StringTable.GetString(2107968728),
			StringTable.GetString(2107968757),
			StringTable.GetString(2107968799),
			StringTable.GetString(2107968808),
			StringTable.GetString(2107968842),
			StringTable.GetString(2107968877),
			StringTable.GetString(2107968907),
			StringTable.GetString(2107968938),
			StringTable.GetString(2107968975),
			StringTable.GetString(2107969006),
			StringTable.GetString(2107965963),
			StringTable.GetString(2107965993),
			StringTable.GetString(2107966024),
			StringTable.GetString(2107966060),
			StringTable.GetString(2107966075),
			StringTable.GetString(2107966087),
			StringTable.GetString(2107966126),
			StringTable.GetString(2107966137),
			StringTable.GetString(2107966145),
			StringTable.GetString(2107966177),
			StringTable.GetString(2107966210),
			StringTable.GetString(2107966252),
			StringTable.GetString(2107966264),
			StringTable.GetString(2107966277),
			StringTable.GetString(2107966317),
			StringTable.GetString(2107966349),
			StringTable.GetString(2107966378),
			StringTable.GetString(2107966390),
			StringTable.GetString(2107966418),
			StringTable.GetString(2107966449),
			StringTable.GetString(2107965467),
			StringTable.GetString(2107965476),
			StringTable.GetString(2107965508),
			StringTable.GetString(2107965544),
			StringTable.GetString(2107965555),
			StringTable.GetString(2107965594),
			StringTable.GetString(2107965624),
			StringTable.GetString(2107965656),
			StringTable.GetString(2107965690),
			StringTable.GetString(2107965723),
			StringTable.GetString(2107965750),
			StringTable.GetString(2107965805),
			StringTable.GetString(2107965837),
			StringTable.GetString(2107965865),
			StringTable.GetString(2107965895),
			StringTable.GetString(2107965924),
			StringTable.GetString(2107967002),
			StringTable.GetString(2107967036),
			StringTable.GetString(2107967066),
			StringTable.GetString(2107967101),
			StringTable.GetString(2107967130),
			StringTable.GetString(2107967167),
			StringTable.GetString(2107967195),
			StringTable.GetString(2107967219),
			StringTable.GetString(2107967251),
			StringTable.GetString(2107967281),
			StringTable.GetString(2107967322),
			StringTable.GetString(2107967335) });
		language_ComboBox.Location = new Point(93, 19);
		language_ComboBox.MaxDropDownItems = 15;
		language_ComboBox.Name = StringTable.GetString(2107967374);
		language_ComboBox.Size = new Size(272, 21);
		language_ComboBox.TabIndex = 0;
		language_ComboBox.SelectedIndexChanged += new EventHandler(OnFieldChanged);
		// font_Label
		font_Label.AutoSize = true;
		font_Label.Location = new Point(12, 49);
		font_Label.Name = StringTable.GetString(2107967391);
		font_Label.Size = new Size(71, 13);
		font_Label.TabIndex = 2;
		font_Label.Text = StringTable.GetString(2107967376);
		// font_TextBox
		font_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		font_TextBox.Location = new Point(93, 46);
		font_TextBox.Name = StringTable.GetString(2107967421);
		font_TextBox.ReadOnly = true;
		font_TextBox.Size = new Size(228, 20);
		font_TextBox.TabIndex = 3;
		font_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// charset_ComboBox
		charset_ComboBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		charset_ComboBox.DropDownHeight = 200;
		charset_ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
		charset_ComboBox.FormattingEnabled = true;
		charset_ComboBox.IntegralHeight = false;
		charset_ComboBox.Items.AddRange(new object[] {
			StringTable.GetString(2107967431),
			StringTable.GetString(2107967444),
			StringTable.GetString(2107967478),
			StringTable.GetString(2107966489),
			StringTable.GetString(2107966497),
			StringTable.GetString(2107966540),
			StringTable.GetString(2107966551),
			StringTable.GetString(2107966563),
			StringTable.GetString(2107966606),
			StringTable.GetString(2107966620),
			StringTable.GetString(2107966632),
			StringTable.GetString(2107966647),
			StringTable.GetString(2107966661),
			StringTable.GetString(2107966677),
			StringTable.GetString(2107966693),
			StringTable.GetString(2107966707),
			StringTable.GetString(2107966751),
			StringTable.GetString(2107966760),
			StringTable.GetString(2107966775),
			StringTable.GetString(2107966788),
			StringTable.GetString(2107966800) });
		charset_ComboBox.Location = new Point(93, 72);
		charset_ComboBox.MaxDropDownItems = 15;
		charset_ComboBox.Name = StringTable.GetString(2107966843);
		charset_ComboBox.Size = new Size(272, 21);
		charset_ComboBox.TabIndex = 4;
		charset_ComboBox.SelectedIndexChanged += new EventHandler(OnFieldChanged);
		// setDefaultTopic_Button
		setDefaultTopic_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		setDefaultTopic_Button.FlatStyle = FlatStyle.Popup;
		setDefaultTopic_Button.Location = new Point(285, 125);
		setDefaultTopic_Button.Name = StringTable.GetString(2107966859);
		setDefaultTopic_Button.Size = new Size(80, 41);
		setDefaultTopic_Button.TabIndex = 11;
		setDefaultTopic_Button.Text = StringTable.GetString(2107966873);
		setDefaultTopic_Button.UseVisualStyleBackColor = true;
		setDefaultTopic_Button.Click += new EventHandler(SetDefaultTopic);
		// charset_Label
		charset_Label.AutoSize = true;
		charset_Label.Location = new Point(12, 75);
		charset_Label.Name = StringTable.GetString(2107966881);
		charset_Label.Size = new Size(57, 13);
		charset_Label.TabIndex = 5;
		charset_Label.Text = StringTable.GetString(2107966898);
		// defaultTopic_TextBox
		defaultTopic_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		defaultTopic_TextBox.Location = new Point(93, 125);
		defaultTopic_TextBox.Name = StringTable.GetString(2107966912);
		defaultTopic_TextBox.ReadOnly = true;
		defaultTopic_TextBox.Size = new Size(186, 20);
		defaultTopic_TextBox.TabIndex = 10;
		// title_Label
		title_Label.AutoSize = true;
		title_Label.Location = new Point(12, 102);
		title_Label.Name = StringTable.GetString(2107966959);
		title_Label.Size = new Size(75, 13);
		title_Label.TabIndex = 6;
		title_Label.Text = StringTable.GetString(2107966944);
		// defaultTopic_Label
		defaultTopic_Label.AutoSize = true;
		defaultTopic_Label.Location = new Point(12, 128);
		defaultTopic_Label.Name = StringTable.GetString(2107980301);
		defaultTopic_Label.Size = new Size(77, 13);
		defaultTopic_Label.TabIndex = 9;
		defaultTopic_Label.Text = StringTable.GetString(2107980319);
		// title_TextBox
		title_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		title_TextBox.Location = new Point(93, 99);
		title_TextBox.Name = StringTable.GetString(2107980329);
		title_TextBox.Size = new Size(272, 20);
		title_TextBox.TabIndex = 7;
		title_TextBox.Text = StringTable.GetString(2107980343);
		title_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// font_Button
		font_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		font_Button.FlatStyle = FlatStyle.Popup;
		font_Button.Location = new Point(329, 46);
		font_Button.Name = StringTable.GetString(2107972327);
		font_Button.Size = new Size(36, 20);
		font_Button.TabIndex = 8;
		font_Button.Text = StringTable.GetString(2107967985);
		font_Button.UseVisualStyleBackColor = true;
		font_Button.Click += new EventHandler(ChooseFont);
		// contentsGroupBox
		contentsGroupBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		contentsGroupBox.Controls.Add(windowStyles_Button);
		contentsGroupBox.Controls.Add(imageType_ComboBox);
		contentsGroupBox.Controls.Add(imageType_Label);
		contentsGroupBox.Controls.Add(backColour_Label);
		contentsGroupBox.Controls.Add(backColour_Button);
		contentsGroupBox.Controls.Add(foreColour_Button);
		contentsGroupBox.Controls.Add(foreColour_Label);
		contentsGroupBox.Location = new Point(3, 183);
		contentsGroupBox.Name = StringTable.GetString(2107972106);
		contentsGroupBox.Size = new Size(379, 80);
		contentsGroupBox.TabIndex = 21;
		contentsGroupBox.TabStop = false;
		contentsGroupBox.Text = StringTable.GetString(2107980363);
		// windowStyles_Button
		windowStyles_Button.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		windowStyles_Button.FlatStyle = FlatStyle.Popup;
		windowStyles_Button.Location = new Point(271, 46);
		windowStyles_Button.Name = StringTable.GetString(2107980353);
		windowStyles_Button.Size = new Size(92, 23);
		windowStyles_Button.TabIndex = 18;
		windowStyles_Button.Text = StringTable.GetString(2107980370);
		windowStyles_Button.UseVisualStyleBackColor = true;
		windowStyles_Button.Click += new EventHandler(ToggleFlagForm);
		// imageType_ComboBox
		imageType_ComboBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		imageType_ComboBox.DropDownHeight = 200;
		imageType_ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
		imageType_ComboBox.FormattingEnabled = true;
		imageType_ComboBox.IntegralHeight = false;
		imageType_ComboBox.Items.AddRange(new object[] {
			StringTable.GetString(2107980386),
			StringTable.GetString(2107980409) });
		imageType_ComboBox.Location = new Point(95, 19);
		imageType_ComboBox.MaxDropDownItems = 15;
		imageType_ComboBox.Name = StringTable.GetString(2107980426);
		imageType_ComboBox.Size = new Size(268, 21);
		imageType_ComboBox.TabIndex = 12;
		imageType_ComboBox.SelectedIndexChanged += new EventHandler(OnFieldChanged);
		// imageType_Label
		imageType_Label.AutoSize = true;
		imageType_Label.Location = new Point(14, 22);
		imageType_Label.Name = StringTable.GetString(2107980440);
		imageType_Label.Size = new Size(69, 13);
		imageType_Label.TabIndex = 13;
		imageType_Label.Text = StringTable.GetString(2107980458);
		// backColour_Label
		backColour_Label.AutoSize = true;
		backColour_Label.Location = new Point(27, 51);
		backColour_Label.Name = StringTable.GetString(2107980473);
		backColour_Label.Size = new Size(62, 13);
		backColour_Label.TabIndex = 14;
		backColour_Label.Text = StringTable.GetString(2107980491);
		// backColour_Button
		backColour_Button.BackColor = Color.White;
		backColour_Button.FlatStyle = FlatStyle.Popup;
		backColour_Button.Location = new Point(95, 46);
		backColour_Button.Name = StringTable.GetString(2107980505);
		backColour_Button.Size = new Size(48, 23);
		backColour_Button.TabIndex = 15;
		backColour_Button.UseVisualStyleBackColor = false;
		backColour_Button.Click += new EventHandler(ChooseBackColour);
		// foreColour_Button
		foreColour_Button.BackColor = Color.Black;
		foreColour_Button.FlatStyle = FlatStyle.Popup;
		foreColour_Button.Location = new Point(210, 46);
		foreColour_Button.Name = StringTable.GetString(2107980515);
		foreColour_Button.Size = new Size(48, 23);
		foreColour_Button.TabIndex = 17;
		foreColour_Button.UseVisualStyleBackColor = false;
		foreColour_Button.Click += new EventHandler(ChooseForeColour);
		// foreColour_Label
		foreColour_Label.AutoSize = true;
		foreColour_Label.Location = new Point(148, 51);
		foreColour_Label.Name = StringTable.GetString(2107980557);
		foreColour_Label.Size = new Size(58, 13);
		foreColour_Label.TabIndex = 16;
		foreColour_Label.Text = StringTable.GetString(2107980575);
		// tabPage_Project
		tabPage_Project.Controls.Add(compiler_Button);
		tabPage_Project.Controls.Add(compiler_TextBox);
		tabPage_Project.Controls.Add(compiler_Label);
		tabPage_Project.Controls.Add(index_Button);
		tabPage_Project.Controls.Add(index_TextBox);
		tabPage_Project.Controls.Add(index_Label);
		tabPage_Project.Controls.Add(contents_Button);
		tabPage_Project.Controls.Add(contents_TextBox);
		tabPage_Project.Controls.Add(contents_Label);
		tabPage_Project.Controls.Add(primaryFile_Button);
		tabPage_Project.Controls.Add(primaryFileBox);
		tabPage_Project.Controls.Add(primaryFile_Label);
		tabPage_Project.Controls.Add(binaryIndex_CheckBox);
		tabPage_Project.Controls.Add(compileOption3_CheckBox);
		tabPage_Project.Controls.Add(binaryTOC_CheckBox);
		tabPage_Project.Controls.Add(compileOption1_CheckBox);
		tabPage_Project.Controls.Add(compileOption2_CheckBox);
		tabPage_Project.Controls.Add(logFile_Button);
		tabPage_Project.Controls.Add(logFile_TextBox);
		tabPage_Project.Controls.Add(logFile_Label);
		tabPage_Project.Location = new Point(4, 22);
		tabPage_Project.Name = StringTable.GetString(2107980589);
		tabPage_Project.Size = new Size(395, 372);
		tabPage_Project.TabIndex = 3;
		tabPage_Project.Text = StringTable.GetString(2107980604);
		tabPage_Project.UseVisualStyleBackColor = true;
		// compiler_Button
		compiler_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		compiler_Button.FlatStyle = FlatStyle.Popup;
		compiler_Button.Location = new Point(346, 250);
		compiler_Button.Name = StringTable.GetString(2107980623);
		compiler_Button.Size = new Size(36, 20);
		compiler_Button.TabIndex = 35;
		compiler_Button.Text = StringTable.GetString(2107967985);
		compiler_Button.UseVisualStyleBackColor = true;
		compiler_Button.Click += new EventHandler(BrowseCompiler);
		// compiler_TextBox
		compiler_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		compiler_TextBox.Location = new Point(94, 250);
		compiler_TextBox.Name = StringTable.GetString(2107980604);
		compiler_TextBox.Size = new Size(246, 20);
		compiler_TextBox.TabIndex = 34;
		compiler_TextBox.Text = StringTable.GetString(2107980609);
		compiler_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// compiler_Label
		compiler_Label.AutoSize = true;
		compiler_Label.Location = new Point(13, 253);
		compiler_Label.Name = StringTable.GetString(2107980687);
		compiler_Label.Size = new Size(53, 13);
		compiler_Label.TabIndex = 33;
		compiler_Label.Text = StringTable.GetString(2107980673);
		// index_Button
		index_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		index_Button.FlatStyle = FlatStyle.Popup;
		index_Button.Location = new Point(346, 224);
		index_Button.Name = StringTable.GetString(2107980718);
		index_Button.Size = new Size(36, 20);
		index_Button.TabIndex = 32;
		index_Button.Text = StringTable.GetString(2107967985);
		index_Button.UseVisualStyleBackColor = true;
		index_Button.Click += new EventHandler(BrowseIndexFile);
		// index_TextBox
		index_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		index_TextBox.Location = new Point(94, 224);
		index_TextBox.Name = StringTable.GetString(2107980704);
		index_TextBox.Size = new Size(246, 20);
		index_TextBox.TabIndex = 31;
		index_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// index_Label
		index_Label.AutoSize = true;
		index_Label.Location = new Point(13, 227);
		index_Label.Name = StringTable.GetString(2107980720);
		index_Label.Size = new Size(58, 13);
		index_Label.TabIndex = 30;
		index_Label.Text = StringTable.GetString(2107980738);
		// contents_Button
		contents_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		contents_Button.FlatStyle = FlatStyle.Popup;
		contents_Button.Location = new Point(346, 198);
		contents_Button.Name = StringTable.GetString(2107980753);
		contents_Button.Size = new Size(36, 20);
		contents_Button.TabIndex = 29;
		contents_Button.Text = StringTable.GetString(2107967985);
		contents_Button.UseVisualStyleBackColor = true;
		contents_Button.Click += new EventHandler(BrowseContentsFile);
		// contents_TextBox
		contents_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		contents_TextBox.Location = new Point(94, 198);
		contents_TextBox.Name = StringTable.GetString(2107980771);
		contents_TextBox.Size = new Size(246, 20);
		contents_TextBox.TabIndex = 28;
		contents_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// contents_Label
		contents_Label.AutoSize = true;
		contents_Label.Location = new Point(13, 201);
		contents_Label.Name = StringTable.GetString(2107980786);
		contents_Label.Size = new Size(54, 13);
		contents_Label.TabIndex = 27;
		contents_Label.Text = StringTable.GetString(2107979780);
		// primaryFile_Button
		primaryFile_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		primaryFile_Button.FlatStyle = FlatStyle.Popup;
		primaryFile_Button.Location = new Point(346, 146);
		primaryFile_Button.Name = StringTable.GetString(2107979797);
		primaryFile_Button.Size = new Size(36, 20);
		primaryFile_Button.TabIndex = 26;
		primaryFile_Button.Text = StringTable.GetString(2107967985);
		primaryFile_Button.UseVisualStyleBackColor = true;
		primaryFile_Button.Click += new EventHandler(BrowsePrimaryFile);
		// primaryFileBox
		primaryFileBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		primaryFileBox.Location = new Point(94, 146);
		primaryFileBox.Name = StringTable.GetString(2107979815);
		primaryFileBox.Size = new Size(246, 20);
		primaryFileBox.TabIndex = 25;
		primaryFileBox.TextChanged += new EventHandler(OnFieldChanged);
		// primaryFile_Label
		primaryFile_Label.AutoSize = true;
		primaryFile_Label.Location = new Point(13, 149);
		primaryFile_Label.Name = StringTable.GetString(2107979830);
		primaryFile_Label.Size = new Size(79, 13);
		primaryFile_Label.TabIndex = 24;
		primaryFile_Label.Text = StringTable.GetString(2107979851);
		// binaryIndex_CheckBox
		binaryIndex_CheckBox.AutoSize = true;
		binaryIndex_CheckBox.Checked = true;
		binaryIndex_CheckBox.CheckState = CheckState.Checked;
		binaryIndex_CheckBox.Location = new Point(16, 49);
		binaryIndex_CheckBox.Name = StringTable.GetString(2107979861);
		binaryIndex_CheckBox.Size = new Size(210, 17);
		binaryIndex_CheckBox.TabIndex = 23;
		binaryIndex_CheckBox.Text = StringTable.GetString(2107979877);
		binaryIndex_CheckBox.UseVisualStyleBackColor = true;
		binaryIndex_CheckBox.CheckedChanged += new EventHandler(OnFieldChanged);
		// compileOption3_CheckBox
		compileOption3_CheckBox.AutoSize = true;
		compileOption3_CheckBox.Location = new Point(16, 118);
		compileOption3_CheckBox.Name = StringTable.GetString(2107979929);
		compileOption3_CheckBox.Size = new Size(97, 17);
		compileOption3_CheckBox.TabIndex = 22;
		compileOption3_CheckBox.Text = StringTable.GetString(2107979945);
		compileOption3_CheckBox.UseVisualStyleBackColor = true;
		compileOption3_CheckBox.CheckedChanged += new EventHandler(OnFieldChanged);
		// binaryTOC_CheckBox
		binaryTOC_CheckBox.AutoSize = true;
		binaryTOC_CheckBox.Checked = true;
		binaryTOC_CheckBox.CheckState = CheckState.Checked;
		binaryTOC_CheckBox.Location = new Point(16, 72);
		binaryTOC_CheckBox.Name = StringTable.GetString(2107979953);
		binaryTOC_CheckBox.Size = new Size(116, 17);
		binaryTOC_CheckBox.TabIndex = 21;
		binaryTOC_CheckBox.Text = StringTable.GetString(2107979999);
		binaryTOC_CheckBox.UseVisualStyleBackColor = true;
		binaryTOC_CheckBox.CheckedChanged += new EventHandler(OnFieldChanged);
		// compileOption1_CheckBox
		compileOption1_CheckBox.AutoSize = true;
		compileOption1_CheckBox.Location = new Point(16, 95);
		compileOption1_CheckBox.Name = StringTable.GetString(2107980005);
		compileOption1_CheckBox.Size = new Size(113, 17);
		compileOption1_CheckBox.TabIndex = 20;
		compileOption1_CheckBox.Text = StringTable.GetString(2107980021);
		compileOption1_CheckBox.UseVisualStyleBackColor = true;
		compileOption1_CheckBox.CheckedChanged += new EventHandler(OnFieldChanged);
		// compileOption2_CheckBox
		compileOption2_CheckBox.AutoSize = true;
		compileOption2_CheckBox.Checked = true;
		compileOption2_CheckBox.CheckState = CheckState.Checked;
		compileOption2_CheckBox.Location = new Point(16, 26);
		compileOption2_CheckBox.Name = StringTable.GetString(2107980061);
		compileOption2_CheckBox.Size = new Size(188, 17);
		compileOption2_CheckBox.TabIndex = 19;
		compileOption2_CheckBox.Text = StringTable.GetString(2107980070);
		compileOption2_CheckBox.UseVisualStyleBackColor = true;
		compileOption2_CheckBox.CheckedChanged += new EventHandler(OnFieldChanged);
		// logFile_Button
		logFile_Button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
		logFile_Button.FlatStyle = FlatStyle.Popup;
		logFile_Button.Location = new Point(346, 172);
		logFile_Button.Name = StringTable.GetString(2107972362);
		logFile_Button.Size = new Size(36, 20);
		logFile_Button.TabIndex = 18;
		logFile_Button.Text = StringTable.GetString(2107967985);
		logFile_Button.UseVisualStyleBackColor = true;
		logFile_Button.Click += new EventHandler(BrowseLogFile);
		// logFile_TextBox
		logFile_TextBox.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		logFile_TextBox.Location = new Point(94, 172);
		logFile_TextBox.Name = StringTable.GetString(2107980125);
		logFile_TextBox.Size = new Size(246, 20);
		logFile_TextBox.TabIndex = 17;
		logFile_TextBox.TextChanged += new EventHandler(OnFieldChanged);
		// logFile_Label
		logFile_Label.AutoSize = true;
		logFile_Label.Location = new Point(13, 175);
		logFile_Label.Name = StringTable.GetString(2107980140);
		logFile_Label.Size = new Size(75, 13);
		logFile_Label.TabIndex = 16;
		logFile_Label.Text = StringTable.GetString(2107980129);
		// MainForm2
		this.AutoScaleDimensions = new SizeF(6f, 13f);
		this.AutoScaleMode = AutoScaleMode.Font;
		this.ClientSize = new Size(695, 469);
		this.Controls.Add(toolStripContainer);
		this.Controls.Add(statusStrip);
		this.Icon = (Icon)resources.GetObject(StringTable.GetString(2107971630));
		this.MinimumSize = new Size(600, 450);
		this.Name = StringTable.GetString(2107980168);
		this.Text = StringTable.GetString(2107980185);
		this.Load += new EventHandler(MainformLoad);
		this.FormClosing += new FormClosingEventHandler(MainForm_FormClosing);
		statusStrip.ResumeLayout(false);
		statusStrip.PerformLayout();
		treeContextMenu.ResumeLayout(false);
		indexContextMenu.ResumeLayout(false);
		toolStripContainer.ContentPanel.ResumeLayout(false);
		toolStripContainer.LeftToolStripPanel.ResumeLayout(false);
		toolStripContainer.LeftToolStripPanel.PerformLayout();
		toolStripContainer.TopToolStripPanel.ResumeLayout(false);
		toolStripContainer.TopToolStripPanel.PerformLayout();
		toolStripContainer.ResumeLayout(false);
		toolStripContainer.PerformLayout();
		sideToolStrip.ResumeLayout(false);
		sideToolStrip.PerformLayout();
		mainMenu.ResumeLayout(false);
		mainMenu.PerformLayout();
		mainToolStrip.ResumeLayout(false);
		mainToolStrip.PerformLayout();
		mainSplit.Panel1.ResumeLayout(false);
		mainSplit.Panel2.ResumeLayout(false);
		mainSplit.ResumeLayout(false);
		treeSplit.Panel1.ResumeLayout(false);
		treeSplit.Panel2.ResumeLayout(false);
		treeSplit.ResumeLayout(false);
		tabControl_Main.ResumeLayout(false);
		tabPage_Node.ResumeLayout(false);
		nodeGroupBox.ResumeLayout(false);
		nodeGroupBox.PerformLayout();
		indexGroupBox.ResumeLayout(false);
		indexGroupBox.PerformLayout();
		tabPage_Preview.ResumeLayout(false);
		tabPage_Files.ResumeLayout(false);
		tabPage_Options.ResumeLayout(false);
		windowGroupBox.ResumeLayout(false);
		windowGroupBox.PerformLayout();
		generalGroupBox.ResumeLayout(false);
		generalGroupBox.PerformLayout();
		contentsGroupBox.ResumeLayout(false);
		contentsGroupBox.PerformLayout();
		tabPage_Project.ResumeLayout(false);
		tabPage_Project.PerformLayout();
		this.ResumeLayout(false);
		this.PerformLayout();
	}
	#endregion

	#region mainFilePath accessors
	/// <summary>
	/// Empty when no project is open. Callers use this as their "project open" test.
	/// </summary>
	public string GetFilePath() {
		return mainFilePath_;
	}
	/// <summary>
	/// Every change of the project path goes through here, so the enabled state of the project-only
	/// controls and the title follow it.
	/// </summary>
	public void SetFilePath(string fromPath) {
		mainFilePath_ = fromPath;
		updateControlStates();
	}

	#endregion
	
	#region saveStatus accessors
	
	// is project file modified?
	private bool isProjFileModified() {
		// A project counts as modified only when a path is set. Edits made with no project open
		// never trigger a save prompt.
		if (isModified_ && mainFilePath_ != string.Empty)
			return true;
		else
			return false;
	}

	// set is project file modified
	private void setIsProjFileModified(bool value) {
		isModified_ = value;
		UpdateTitle();
	}
	
	/// <summary>
	/// Controls that need a project are enabled only while a path is set. Calling SetFilePath keeps
	/// them in step with it.
	/// </summary>
	private void updateControlStates()
	{
		// Controls not listed here, such as New, Open and the option boxes, stay enabled without a
		// project.
		bool b = (mainFilePath_ != string.Empty);
		tbSave.Enabled = b;
		menu_save.Enabled = b;
		tbDelete.Enabled = b;
		tbBuild.Enabled = b;
		tbAddNodes.Enabled = b;
		tbNewNode.Enabled = b;
		tbAddToList.Enabled = b;
		tbRun.Enabled = b;

		UpdateTitle();
	}
	
	protected void UpdateTitle() 
	{
		// The title shows the version, then the file name only when a project is open, then a
		// modified marker only when that project has changes.
		this.Text = StringTable.GetString(2107973172) + this.ProductVersion + ((mainFilePath_ == string.Empty) ? string.Empty : StringTable.GetString(2107980195) + Path.GetFileName(mainFilePath_))
			+ ((mainFilePath_ != string.Empty) && isModified_ ? StringTable.GetString(2107980217) : string.Empty);
	}		
	#endregion
	
	#region loadForm
	/// <summary>
	/// Sets the defaults before SetFilePath(string.Empty). Those defaults fire OnFieldChanged, so
	/// the flag is cleared at the end.
	/// </summary>
	void MainformLoad(object sender, EventArgs e)
	{
		// These replace the Color.Empty selection colours that InitializeComponent gave both
		// trees.
		treeView_main.SetSelectionForeColor(Color.FromArgb(0,255,0));
		treeView_main.SetSelectionBackColor(Color.FromArgb(20,20,20));
		treeView_index.SetSelectionForeColor(Color.FromArgb(80,80,230));
		treeView_index.SetSelectionBackColor(Color.FromArgb(255,255,255));
		font_TextBox.Text = StringTable.GetString(2107980209);
		// Index 23 is the default language; openFile uses the same index as its fallback.
		language_ComboBox.SelectedIndex = 23;
		charset_ComboBox.SelectedIndex = 0;
		imageType_ComboBox.SelectedIndex = 0;
	
		// init instance vars
		SetFilePath(string.Empty);
	
		// add event handlers
		treeView_main.AfterLabelEdit += new NodeLabelEditEventHandler(treeView_AfterLabelEdit);
		children_ListView.AllowDrop = true;
		// The current size becomes the smallest allowed size.
		this.MinimumSize = Size;
		// The toolbar combo box gets two entries with the first selected. It was created disabled,
		// so the user cannot change the choice.
		toolStripComboBox.Items.Add(StringTable.GetString(2107980224));
		toolStripComboBox.Items.Add(StringTable.GetString(2107980270));
		toolStripComboBox.SelectedIndex = 0;
		
		// A newly created form stays hidden until Show is called. The About item shows the splash
		// form, and the window-styles button toggles the flag form.
		splashForm = new SplashForm();
		flagForm = new FlagSelectionForm();
		// force creation of the window handles
		IntPtr splashHandle = splashForm.Handle;
		IntPtr flagHandle = flagForm.Handle;
		// Making the main form the owner keeps the flag form above it.
		flagForm.Owner = this;
		// Runs the handler wired to the flag form's Defaults button before any project loads.
		// loadContentsTreeView calls it again before applying stored flags.
		flagForm.InitFlags(this, EventArgs.Empty);
		setIsProjFileModified(false);
	}
	#endregion
	
	#region main tree
	void treeView_AfterLabelEdit(object sender, NodeLabelEditEventArgs e)
	{
		// Label is null when the user cancelled the edit, so only a completed edit updates the
		// title box and the modified flag.
		if (e.Label != null) {
			nodeTitle_TextBox.Text = e.Label;
			// The flag is set only when it is not set already, which skips a redundant title
			// refresh.
			if (!isModified_)
				setIsProjFileModified(true);
		}
	}
	
	/// <summary>
	/// Copies the last selected node's Text and Name into the node tab and then asks the preview to
	/// refresh. It does nothing when nothing is selected.
	/// </summary>
	private void showNodeDetails()
	{
		TreeNode node = treeView_main.LastSelectedNode();
		if (node == null)
			return;
		nodeTitle_TextBox.Text = node.Text;
		nodePath_TextBox.Text = node.Name;
		UpdatePreview(this, EventArgs.Empty);
	}
	
	/// <summary>
	/// Adds the chosen files under the selected node, or at top level when nothing is selected.
	/// Files must lie inside the project directory. The user confirms subfolders, other file types
	/// and names containing special characters.
	/// </summary>
	void AddFilesAsNodes(object sender, EventArgs e)
	{
		string[] files;
		OpenFileDialog ofd = new OpenFileDialog();
		ofd.CheckFileExists = true;
		ofd.Filter = StringTable.GetString(2107980278);
		ofd.FilterIndex = 0;
		ofd.Multiselect = true;
		ofd.RestoreDirectory = false;
		ofd.InitialDirectory = mainFilePath_;
		if (ofd.ShowDialog() != DialogResult.OK)
			return;
		
		if (GetFilePath() != string.Empty) {
			string projectDir = Path.GetDirectoryName(GetFilePath());
			bool hasSpecialChars = false;
			// A text prefix test: files outside the project directory are refused outright.
			if (!ofd.FileName.StartsWith(projectDir)) {
				MessageBox.Show(StringTable.GetString(2107981379) + projectDir, StringTable.GetString(2107981468),
				                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}
			// A multi-select file dialog returns files from a single folder, so testing FileName,
			// the first file, places the whole selection.
			if (Path.GetDirectoryName(ofd.FileName) != projectDir) {
				DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107981478) + projectDir + StringTable.GetString(2107981696), StringTable.GetString(2107981756),
				                                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
				if (dialogResult == DialogResult.No)
					return;
				// Only '#' is checked for files in subfolders. Files directly in the project
				// folder also check '&'.
				foreach (string file in ofd.FileNames) {
					if (Path.GetFileName(file).Contains('#')) {
						hasSpecialChars = true;
						break;
					}
				}
			} else {
				// Files lying directly in the project folder take one pass. It records whether any
				// file has an extension other than the two accepted ones, and whether any name
				// contains '#' or '&'.
				bool hasOtherFiles = false;
				foreach (string file in ofd.FileNames) {
					if (Path.GetExtension(file) != StringTable.GetString(2107981773) && Path.GetExtension(file) != StringTable.GetString(2107981760)) {
						hasOtherFiles = true;
						// Both loops stop early once both conditions have been found.
						if (hasSpecialChars)
							break;
					}
					string fileName = Path.GetFileName(file);
					if (fileName.Contains('#') || fileName.Contains('&')) {
						hasSpecialChars = true;
						if (hasOtherFiles)
							break;
					}
				}
				// The extension prompt and the special-character prompt default to No (Button2),
				// so pressing Enter refuses the files.
				if (hasOtherFiles) {
					DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107981780), StringTable.GetString(2107981756),
					                                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2);
					if (dialogResult == DialogResult.No)
						return;
				}
			}
			if (hasSpecialChars) {
				DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107980997), StringTable.GetString(2107981756),
				                                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2);
				if (dialogResult == DialogResult.No)
					return;
			}
		}
		// Files reach this point only after all the confirmations, or when there is no project
		// yet.
		files = ofd.FileNames;
		
		TreeNode parentNode = treeView_main.LastSelectedNode();
		TreeNode lastNode;
		if (parentNode == null) {
			for (int i = 0; i < files.Length; i++) {
				string file = files[i];
				// Each new node shows the file name and keeps the full path in Name. savePaths and
				// saveContentsNodes later write that path relative to the project folder.
				TreeNode node = new TreeNode(Path.GetFileName(file));
				node.Name = file;
				node.ImageIndex = 2;
				node.SelectedImageIndex = 2;
				treeView_main.Nodes.Add(node);
				// inTree true gives a new list row the normal background. A file that is already
				// listed keeps its existing row and colour.
				addFileToList(file, true);
			}
			// The last added node is selected and scrolled into view.
			lastNode = treeView_main.Nodes[treeView_main.Nodes.Count - 1];
			lastNode.EnsureVisible();
			treeView_main.SetSelectedNode(lastNode);
			return;
		}
		for (int i = 0; i < files.Length; i++) {
			string file = files[i];
			TreeNode node = new TreeNode(Path.GetFileName(file));
			node.Name = file;
			node.ImageIndex = 2;
			node.SelectedImageIndex = 2;
			parentNode.Nodes.Add(node);
			// The parent gets the closed-folder icon because it now has children.
			parentNode.ImageIndex = 0;
			parentNode.SelectedImageIndex = 0;
			addFileToList(file, true);
		}
		lastNode = parentNode.Nodes[parentNode.Nodes.Count - 1];
		lastNode.EnsureVisible();
		treeView_main.SetSelectedNode(lastNode);
	}
	
	/// <summary>
	/// The project is marked modified only when DeleteSelectedNodes returns true and the flag is
	/// not already set.
	/// </summary>
	void DeleteNodes_Click(object sender, EventArgs e)
	{
		if (treeView_main.DeleteSelectedNodes() && !isModified_)
			setIsProjFileModified(true);
	}
	
	/// <summary>
	/// Icon 1 marks an expanded node. BeforeCollapse below sets icon 0 again, so the icon follows
	/// the node's expanded state.
	/// </summary>
	void treeView_BeforeExpand(object sender, TreeViewCancelEventArgs e)
	{
		TreeNode node = e.Node;
		if (node != null) {
			node.ImageIndex = 1;
			node.SelectedImageIndex = 1;
		}
	}
	
	void treeView_BeforeCollapse(object sender, TreeViewCancelEventArgs e)
	{
		TreeNode node = e.Node;
		if (node != null) {
			node.ImageIndex = 0;
			node.SelectedImageIndex = 0;
		}
	}
	
	void treeView_AfterSelect(object sender, TreeViewEventArgs e)
	{
		showNodeDetails();
	}
	
	/// <summary>
	/// Loads the preview only when the preview tab (index 1) is showing and the path has changed,
	/// so switching tabs does not reload the same page.
	/// </summary>
	void UpdatePreview(object sender, EventArgs e)
	{
		TreeNode node = treeView_main.LastSelectedNode();
		if (node == null)
			return;
		string path = node.Name;
		// Forward slashes are turned into backslashes before the path is combined with the project
		// folder.
		if (path.Contains('/'))
			path = path.Replace('/', '\\');
		// Index 1 is tabPage_Preview, the second page added to tabControl_Main.
		if (tabControl_Main.SelectedIndex == 1 && path != previewPath) {
			// Errors such as a bad path are ignored, and the previous preview stays.
			try {
				// Relative node paths resolve against the project folder, and a rooted Name makes
				// Path.Combine return it unchanged. With no project open, the empty path makes
				// this line throw, and the catch keeps the old preview.
				string fullPath = Path.Combine(Path.GetDirectoryName(GetFilePath()), path);
				if (File.Exists(fullPath)) {
					webBrowserQKView.Url = new Uri(fullPath);
					// previewPath changes only after a successful load, so a file that was missing
					// is tried again on the next call.
					previewPath = path;
				}
			} catch (Exception) {
			}
		}
	}
	#endregion
	
	#region projectNew
	/// <summary>
	/// Offers to save before anything else. Only after the user picks a file is the current project
	/// cleared and the new one saved straight away, so it exists on disk at once.
	/// </summary>
	void ProjectNew(object sender, EventArgs e)
	{
		if (isProjFileModified()) {
			DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107981278), StringTable.GetString(2107978261),
			                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
			// No continues without saving. There is no Cancel choice here, so the only way to back
			// out is to cancel the file dialog below.
			if (dialogResult == DialogResult.Yes)
				ProjectSave(this, EventArgs.Empty);
		}
		SaveFileDialog sfd = new SaveFileDialog();
		sfd.AddExtension = true;
		sfd.CheckFileExists = false;
		sfd.CheckPathExists = true;
		sfd.CreatePrompt = false;
		sfd.DefaultExt = StringTable.GetString(2107978276);
		sfd.Filter = StringTable.GetString(2107978298);
		sfd.FilterIndex = 0;
		sfd.OverwritePrompt = true;
		sfd.InitialDirectory = mainFilePath_;
		sfd.Title = StringTable.GetString(2107978331);
		if (sfd.ShowDialog() != DialogResult.OK)
			return;
		projectClose();
		SetFilePath(sfd.FileName);
		// With the path already set, ProjectSave writes without asking. The boxes emptied by
		// projectClose get default names derived from the new file's name, so the project,
		// contents and index files all appear on disk at once.
		ProjectSave(this, EventArgs.Empty);
	}
	#endregion
	
	#region projectClose
	// call this to reset everything
	private void projectClose()
	{
		treeView_main.GetSelectedNodes().Clear();
		treeView_main.SetSelectedNode(null);
		treeView_index.GetSelectedNodes().Clear();
		treeView_index.SetSelectedNode(null);
		// An empty path disables the project-only controls and removes the file name from the
		// title.
		SetFilePath(string.Empty);
		previewPath = string.Empty;
		treeView_main.Nodes.Clear();
		treeView_index.Nodes.Clear();
		// These text changes fire OnFieldChanged. Both callers clear the flag afterwards:
		// ProjectSave after a successful save, and openFile in its finally block.
		children_ListView.Items.Clear();
		contents_TextBox.Text = string.Empty;
		index_TextBox.Text = string.Empty;
		primaryFileBox.Text = string.Empty;
		// Uses the same StringTable entry as InitializeComponent, so the title box returns to its
		// startup value.
		title_TextBox.Text = StringTable.GetString(2107980343);
		nodeTitle_TextBox.Text = string.Empty;
		nodePath_TextBox.Text = string.Empty;
		nodeExtra_TextBox.Text = string.Empty;
		
		// Blanks the preview. previewPath is reset above, so the next preview always reloads.
		if (webBrowserQKView.Document != null)
			webBrowserQKView.Document.OpenNew(true);
	}
	#endregion
	
	#region saveProject
	/// <summary>
	/// Writes three files in order: the project file, the contents file and the index file. Each
	/// has its own try, so a failure in one is reported and the others are still attempted. The
	/// path is recorded at the end, and the clean state only when all three writes succeeded.
	/// </summary>
	void ProjectSave(object sender, EventArgs e)
	{
		// get file to save
		string fPath = string.Empty;
		bool saved = true;
		// With a path set, no dialog appears, so Save overwrites the current project file
		// directly.
		if(GetFilePath() != string.Empty)
		{
			fPath = GetFilePath();
		}else{
			SaveFileDialog sfd = new SaveFileDialog();
			sfd.Filter = StringTable.GetString(2107978357);
			sfd.FilterIndex = 0;
			sfd.RestoreDirectory = false;
			// Cancelling the dialog on an unsaved project returns before any file is written and
			// before the path changes.
			if (sfd.ShowDialog() == DialogResult.OK)
			{
				fPath = sfd.FileName;
			}else{
				return;
			}
		}
		// fill out empty file names
		if ( contents_TextBox.Text.Trim() == string.Empty)
		{
			// Each blank name becomes the project file's name without extension plus a fixed
			// suffix for that file, so a project saved as Demo gets four Demo-based names. These
			// assignments fire OnFieldChanged, and the flag is cleared at the end only if every
			// write succeeds.
			contents_TextBox.Text = Path.GetFileNameWithoutExtension(fPath) + StringTable.GetString(2107978387);
		}
		if ( primaryFileBox.Text.Trim() == string.Empty)
		{
			primaryFileBox.Text = Path.GetFileNameWithoutExtension(fPath) + StringTable.GetString(2107978406);
		}
		if ( index_TextBox.Text.Trim() == string.Empty)
		{
			index_TextBox.Text = Path.GetFileNameWithoutExtension(fPath) + StringTable.GetString(2107978429);
		}
		if ( logFile_TextBox.Text.Trim() == string.Empty)
		{
			logFile_TextBox.Text = Path.GetFileNameWithoutExtension(fPath) + StringTable.GetString(2107978416);
		}
			
		// write out the project
		string folderPath = Path.GetDirectoryName(fPath);
		// Each writer pair is declared outside its try so that the finally block can close
		// whatever opened before a failure.
		FileStream fsWriteI = null;
		StreamWriter swWriteI = null;
		try {
			// FileMode.Create truncates an existing file. FileShare.Read lets other programs read
			// the file while it is being written.
			fsWriteI = new FileStream(fPath, FileMode.Create, FileAccess.Write, FileShare.Read);
			// Every reader and writer in this form uses Encoding.Default, so text written here is
			// read back with the same encoding by openFile and the tree loaders.
			swWriteI = new StreamWriter(fsWriteI, Encoding.Default, 10000);
			swWriteI.WriteLine();// empty line
			swWriteI.WriteLine(StringTable.GetString(2107978435));
			swWriteI.WriteLine();
			swWriteI.WriteLine(StringTable.GetString(2107978449));
			swWriteI.WriteLine(StringTable.GetString(2107978465) + getBooleanEnglish(binaryIndex_CheckBox.Checked));
			swWriteI.WriteLine(StringTable.GetString(2107978511) + getBooleanEnglish(binaryTOC_CheckBox.Checked));
			swWriteI.WriteLine(StringTable.GetString(2107978523) + getBooleanEnglish(compileOption1_CheckBox.Checked));
			swWriteI.WriteLine(StringTable.GetString(2107978537));
			swWriteI.WriteLine(StringTable.GetString(2107978566) + primaryFileBox.Text);
			swWriteI.WriteLine(StringTable.GetString(2107978579) + contents_TextBox.Text);
			swWriteI.WriteLine(StringTable.GetString(2107978620) + index_TextBox.Text);
			swWriteI.WriteLine(StringTable.GetString(2107978634) + logFile_TextBox.Text);
			swWriteI.WriteLine(StringTable.GetString(2107978644) + getBooleanEnglish(compileOption2_CheckBox.Checked));
			// The selected items are cast without a null check, so the combo boxes need a
			// selection before saving. MainformLoad and openFile both set one.
			swWriteI.WriteLine(StringTable.GetString(2107978684) + removeSeparator((string)language_ComboBox.SelectedItem));
			swWriteI.WriteLine(StringTable.GetString(2107978700) + title_TextBox.Text);
			// The default topic is stored relative to the project directory, like the listed
			// files.
			swWriteI.WriteLine(StringTable.GetString(2107978689) + getRelativePath(defaultTopic_TextBox.Text));
			swWriteI.WriteLine(StringTable.GetString(2107978730));
			// The charset entry is cut at its first comma, so only the leading part is written.
			swWriteI.WriteLine(StringTable.GetString(2107978740) + font_TextBox.Text + StringTable.GetString(2107977728) + getFirstCommaPart((string)charset_ComboBox.SelectedItem));
			swWriteI.WriteLine(StringTable.GetString(2107977753) + getBooleanEnglish(compileOption3_CheckBox.Checked));
			swWriteI.WriteLine(StringTable.GetString(2107977760));
			swWriteI.WriteLine(StringTable.GetString(2107977819));
			swWriteI.WriteLine(StringTable.GetString(2107977851));
			swWriteI.WriteLine();
			
			// write directory files
			swWriteI.WriteLine(StringTable.GetString(2107977878));
			// Only the contents tree feeds the file list. Nodes that exist only in the index tree
			// add no path here.
			TreeNodeCollection nodes = treeView_main.Nodes;
			int nodeCount = nodes.Count;
			for (int i = 0; i < nodeCount; i++)
			{
				TreeNode node = nodes[i];
				// Paths are written depth-first in tree order. Nodes whose relative path is empty
				// write nothing.
				savePaths(ref node, ref swWriteI);
			}
		} catch (System.Exception ex) {
			// SelectTab is given the same StringTable entry that InitializeComponent used as
			// tabPage_Project's Name, so a failed write brings the project tab forward.
			saved = false;
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			tabControl_Main.SelectTab(StringTable.GetString(2107980589));
		} finally {
			if (swWriteI != null)
			{
				swWriteI.Close();
				swWriteI.Dispose();
			}
			if (fsWriteI != null)
			{
				fsWriteI.Close();
				fsWriteI.Dispose();
			}
			GC.Collect();
		}
		
		// output contents
		FileStream fsWriteC = null;
		StreamWriter swWriteC = null;
		try {
			// Relative names in the boxes resolve against the project folder, and a rooted name is
			// used as it is.
			string outCPath = Path.Combine(folderPath, contents_TextBox.Text);
			fsWriteC = new FileStream(outCPath, FileMode.Create, FileAccess.Write, FileShare.Read);
			swWriteC = new StreamWriter(fsWriteC, Encoding.Default, 10000);
			swWriteC.WriteLine(StringTable.GetString(2107977896));
			swWriteC.WriteLine(StringTable.GetString(2107977941));
			swWriteC.WriteLine(StringTable.GetString(2107977958));
			swWriteC.WriteLine(StringTable.GetString(2107977979));
			swWriteC.WriteLine(StringTable.GetString(2107978047));
			swWriteC.WriteLine(StringTable.GetString(2107978050));
			swWriteC.WriteLine(StringTable.GetString(2107978068));
			swWriteC.WriteLine(StringTable.GetString(2107978089));
			// Colours equal to the defaults, black text and white background, are omitted from the
			// output.
			swWriteC.WriteLine(StringTable.GetString(2107978140) + imageType_ComboBox.SelectedItem.ToString() + StringTable.GetString(2107978167));
			if (foreColour_Button.BackColor != Color.Black)
				swWriteC.WriteLine(StringTable.GetString(2107978188) + getHexFromColour(foreColour_Button.BackColor) + StringTable.GetString(2107978167));
			if (backColour_Button.BackColor != Color.White)
				swWriteC.WriteLine(StringTable.GetString(2107978210) + getHexFromColour(backColour_Button.BackColor) + StringTable.GetString(2107978167));
			
			// Each checked flag item contributes its bits by OR. For example, items 0x1 and 0x4
			// checked give 0x5, written as lowercase hex.
			uint flags = 0u;
			// Item order does not matter, because OR is order-independent and loadContentsTreeView
			// checks each item against the stored value with AND.
			int itemCount = flagForm.firstFlags.Items.Count;
			for (int i = 0; i < itemCount; i++)
			{
				object item = flagForm.firstFlags.Items[i];
				if (flagForm.firstFlags.GetItemChecked(i))
					flags |= ((FlagItem)item).GetFlag();
			}
			swWriteC.WriteLine(StringTable.GetString(2107979288) + flags.ToString(StringTable.GetString(2107979341)).ToLower() + StringTable.GetString(2107978167));
			// Reset so that the extended-style value starts at zero instead of carrying over the
			// first list's bits.
			flags = 0u;
			itemCount = flagForm.secondFlags.Items.Count;
			for (int i = 0; i < itemCount; i++)
			{
				object item = flagForm.secondFlags.Items[i];
				if (flagForm.secondFlags.GetItemChecked(i))
					flags |= ((FlagItem)item).GetFlag();
			}
			swWriteC.WriteLine(StringTable.GetString(2107979333) + flags.ToString(StringTable.GetString(2107979341)).ToLower() + StringTable.GetString(2107978167));
			swWriteC.WriteLine(StringTable.GetString(2107979380));
			swWriteC.WriteLine(StringTable.GetString(2107979452));
			swWriteC.WriteLine(StringTable.GetString(2107979497));

			// begin tree
			TreeNodeCollection tree = treeView_main.Nodes;
			// The recursive writers share nodeDepth and need it at zero.
			nodeDepth = 0;
			saveContentsNodes(ref tree, ref swWriteC);
			
			// end HTML
			swWriteC.WriteLine(StringTable.GetString(2107979513));
			swWriteC.WriteLine(StringTable.GetString(2107979531));
		} catch (System.Exception ex) {
			saved = false;
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			tabControl_Main.SelectTab(StringTable.GetString(2107980589));
		} finally {
			if (swWriteC != null)
			{
				swWriteC.Close();
				swWriteC.Dispose();
			}
			if (fsWriteC != null)
			{
				fsWriteC.Close();
				fsWriteC.Dispose();
			}
			GC.Collect();
		}
		
		// output index
		FileStream fsWriteIN = null;
		StreamWriter swWriteIN = null;
		try {
			string outIPath = Path.Combine(folderPath, index_TextBox.Text);
			fsWriteIN = new FileStream(outIPath, FileMode.Create, FileAccess.Write, FileShare.Read);
			swWriteIN = new StreamWriter(fsWriteIN, Encoding.Default, 10000);
			swWriteIN.WriteLine(StringTable.GetString(2107977896));
			swWriteIN.WriteLine(StringTable.GetString(2107977941));
			swWriteIN.WriteLine(StringTable.GetString(2107977958));
			swWriteIN.WriteLine(StringTable.GetString(2107977979));
			swWriteIN.WriteLine(StringTable.GetString(2107978047));
			swWriteIN.WriteLine(StringTable.GetString(2107978050));
			swWriteIN.WriteLine(StringTable.GetString(2107978068));
			swWriteIN.WriteLine(StringTable.GetString(2107978089));
			swWriteIN.WriteLine(StringTable.GetString(2107979549));
			swWriteIN.WriteLine(StringTable.GetString(2107979497));

			// begin tree
			TreeNodeCollection tree = treeView_index.Nodes;
			// Reset again because a failed contents write can stop inside the recursion and leave
			// nodeDepth above zero.
			nodeDepth = 0;
			saveIndexNodes(ref tree, ref swWriteIN);
			
			// end HTML
			swWriteIN.WriteLine(StringTable.GetString(2107979513));
			swWriteIN.WriteLine(StringTable.GetString(2107979531));
		} catch (System.Exception ex) {
			saved = false;
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			tabControl_Main.SelectTab(StringTable.GetString(2107980589));
		} finally {
			if (swWriteIN != null)
			{
				swWriteIN.Close();
				swWriteIN.Dispose();
			}
			if (fsWriteIN != null)
			{
				fsWriteIN.Close();
				fsWriteIN.Dispose();
			}
			GC.Collect();
		}
		
		// The chosen path is adopted only after all three writes. This also enables the
		// project-only controls. A failed write leaves the project modified.
		SetFilePath(fPath);
		if (saved)
			setIsProjFileModified(false);
	}
	
	/// <summary>
	/// Writes one node's path and then all of its descendants, depth-first.
	/// </summary>
	private void savePaths(ref TreeNode parentNode, ref StreamWriter swWriteI)
	{
		// getRelativePath leaves paths outside the project folder absolute and returns an empty
		// Name unchanged, and the test below skips an empty result.
		string line = getRelativePath(parentNode.Name);
		if(line != string.Empty)
		{
			swWriteI.WriteLine(line);
		}
		TreeNodeCollection nodes = parentNode.Nodes;
		int nodeCount = nodes.Count;
		if (nodeCount > 0)
		{
			for (int i = 0; i < nodeCount; i++)
			{
				TreeNode node = nodes[i];
				savePaths(ref node, ref swWriteI);
			}
		}
	}
	
	/// <summary>
	/// Writes one nested group of contents entries and recurses into children. nodeDepth is shared
	/// state: it counts indent units and must be zeroed before the outer call. Every increment here
	/// is matched by the decrement below, so depth returns to its starting value.
	/// </summary>
	private void saveContentsNodes(ref TreeNodeCollection nodes, ref StreamWriter swWriteI)
	{
		// begin group
		for (int i = 0; i < nodeDepth; i++)
		{
			swWriteI.Write(StringTable.GetString(2107979599));
		}
		swWriteI.WriteLine(StringTable.GetString(2107979591));
		// Children are indented one unit deeper than the group opener. At depth 0 the opener has
		// no indent and its entries have one unit.
		nodeDepth++;
		
		int nodeCount = nodes.Count;
		if (nodeCount > 0)
		{
			for (int i = 0; i < nodeCount; i++)
			{
				TreeNode node = nodes[i];
				string indent = string.Empty;
				// The indent is rebuilt for each node. nodeDepth is unchanged across siblings,
				// because each recursive call restores it before returning.
				for (int j = 0; j < nodeDepth; j++)
				{
					indent += StringTable.GetString(2107979599);
				}
				swWriteI.Write(indent);
				// Each entry is an opener line, a text line, an optional local line and a closer
				// line. The inner lines are indented one unit deeper than the opener.
				swWriteI.WriteLine(StringTable.GetString(2107979610));
				// text
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979634) + node.Text + StringTable.GetString(2107978167));
				// local
				if (node.Name != string.Empty)
				{
					// getRelativePath returns an empty string for a Name that is exactly the
					// project folder plus a separator. That is the case the second test skips.
					string localLink = getRelativePath(node.Name);
					if (localLink != string.Empty)
					{
						swWriteI.Write(indent + StringTable.GetString(2107979599));
						swWriteI.WriteLine(StringTable.GetString(2107979667) + localLink + StringTable.GetString(2107978167));
					}
				}
				// end node
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979497));
				
				// For example, a top-level node with one child writes the outer group opener at 0
				// units and the node at 1. It then writes the child group opener at 1, the child
				// at 2, and that group's closer back at 1.
				TreeNodeCollection children = node.Nodes;
				// The children group is written after the parent's closing line, so nesting in the
				// file follows the tree.
				if (children.Count > 0)
					saveContentsNodes(ref children, ref swWriteI); // recurse
			}
		}
		
		// end group
		nodeDepth--;
		// The closer gets the same indent as its opener because nodeDepth is back at the value it
		// had on entry.
		for (int i = 0; i < nodeDepth; i++)
		{
			swWriteI.Write(StringTable.GetString(2107979599));
		}
		swWriteI.WriteLine(StringTable.GetString(2107979697));
	}
	
	/// <summary>
	/// Mirrors saveContentsNodes for the index tree and has the same nodeDepth contract. The index
	/// form differs in two ways: the text entry is written twice, and every node gets a local
	/// entry.
	/// </summary>
	private void saveIndexNodes(ref TreeNodeCollection nodes, ref StreamWriter swWriteI)
	{
		// begin group
		for (int i = 0; i < nodeDepth; i++)
		{
			swWriteI.Write(StringTable.GetString(2107979599));
		}
		swWriteI.WriteLine(StringTable.GetString(2107979591));
		nodeDepth++;
		
		int nodeCount = nodes.Count;
		if (nodeCount > 0)
		{
			for (int i = 0; i < nodeCount; i++)
			{
				TreeNode node = nodes[i];
				string indent = string.Empty;
				for (int j = 0; j < nodeDepth; j++)
				{
					indent += StringTable.GetString(2107979599);
				}
				swWriteI.Write(indent);
				swWriteI.WriteLine(StringTable.GetString(2107979610));
				// keyword and text
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979634) + node.Text + StringTable.GetString(2107978167));
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979634) + node.Text + StringTable.GetString(2107978167));
				// local
				string localLink = node.Name;
				// An index entry always carries a local value. Nodes without a path fall back to a
				// fixed string instead of omitting the line.
				if (localLink != string.Empty)
					localLink = getRelativePath(node.Name);
				else
					localLink = StringTable.GetString(2107979728);
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979667) + localLink + StringTable.GetString(2107978167));
				// end node
				swWriteI.Write(indent + StringTable.GetString(2107979599));
				swWriteI.WriteLine(StringTable.GetString(2107979497));
				
				TreeNodeCollection children = node.Nodes;
				if (children.Count > 0)
					saveIndexNodes(ref children, ref swWriteI); // recurse
			}
		}
		
		// end group
		nodeDepth--;
		for (int i = 0; i < nodeDepth; i++)
		{
			swWriteI.Write(StringTable.GetString(2107979599));
		}
		swWriteI.WriteLine(StringTable.GetString(2107979697));
	}
	
	/// <summary>
	/// Returns the text before the first comma, or the whole value when there is no comma. "A, B"
	/// gives "A". A null value throws.
	/// </summary>
	private string getFirstCommaPart(string value)
	{
		string[] parts = value.Split(new char[] { ',' });
		return parts[0];
	}
	
	/// <summary>
	/// The removed text is the same StringTable entry that openFile inserts between the two font
	/// parts.
	/// </summary>
	private string removeSeparator(string value)
	{
		return value.Replace(StringTable.GetString(2107979752), string.Empty);
	}
	
	// path relative to the project directory
	private string getRelativePath(string path)
	{
		// With no project open, the path is returned unchanged. For a project at C:\P\a.prj,
		// C:\P\docs\x.htm becomes docs\x.htm, while C:\P2\x.htm stays absolute. The test is
		// case-sensitive, so a path that differs only in letter case also stays absolute.
		if (GetFilePath() == string.Empty)
			return path;
		string projectDir = Path.GetDirectoryName(GetFilePath());
		// The folder must be followed by a separator, so a sibling folder that starts with the
		// same name is not taken for it.
		if (path.StartsWith(projectDir + Path.DirectorySeparatorChar))
			return path.Substring(projectDir.Length + 1);
		return path;
	}
	
	// path relative to the directory of the given file
	private string getRelativePathTo(string path, string filePath)
	{
		// Same rule as getRelativePath, but measured from the folder of filePath. Only files below
		// that folder are shortened, and a target in a parent or sibling folder stays absolute.
		if (filePath == string.Empty)
			return path;
		string fileDir = Path.GetDirectoryName(filePath);
		if (path.StartsWith(fileDir + Path.DirectorySeparatorChar))
			return path.Substring(fileDir.Length + 1);
		return path;
	}
	
	/// <summary>
	/// Packs the colour as 0x00BBGGRR, with blue in the high byte and red in the low byte. For
	/// example, R=255, G=128, B=0 gives 0x0080FF, so the text starts with blue and ends with red.
	/// </summary>
	private string getHexFromColour(Color colour) {
		return (colour.B << 16 | colour.G << 8 | colour.R).ToString(StringTable.GetString(2107979341));
	}
	
	private string getBooleanEnglish(bool value)
	{
		if(value)
			return StringTable.GetString(2107979744);
		else
			return StringTable.GetString(2107979766);
	}
	#endregion
	
	#region loadProject
	/// <summary>
	/// Reverses getHexFromColour: the low byte is red and the third byte is blue. For example,
	/// "80ff" is 0x0080FF, which gives R=255, G=128, B=0.
	/// </summary>
	private Color getColourFromString(string valueHex) {
		// Throws on text that is not hexadecimal. Callers reach this inside the try of
		// loadContentsTreeView, so a bad value ends the contents load with a message.
		int colour = System.Convert.ToInt32(valueHex, 16);
		return Color.FromArgb((colour & 0xFF), ((colour & 0xFF00) >> 8), ((colour & 0xFF0000) >> 16));
	}
	
	/// <summary>
	/// Accepts only the two fixed words, compared case-insensitively. Any other value throws, so
	/// one bad value makes openFile show the exception message.
	/// </summary>
	private bool getBooleanFromYesOrNo(string yAsNo)
	{
		yAsNo = yAsNo.ToLower();
		if (yAsNo == StringTable.GetString(2107978767))
			return true;
		if (yAsNo == StringTable.GetString(2107978757))
			return false;
		// Debugger.Break pauses an attached debugger on the unknown value before the exception is
		// thrown.
		Debugger.Break();
		throw new System.Exception(StringTable.GetString(2107978778));
	}
	
	void ProjectOpen(object sender, EventArgs e)
	{
		// Yes saves first and No discards the changes. Either way the open dialog follows.
		if (isProjFileModified()) {
			DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107979037), StringTable.GetString(2107978261),
			                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
			if (dialogResult == DialogResult.Yes)
				ProjectSave(this, EventArgs.Empty);
		}
		OpenFileDialog ofd = new OpenFileDialog();
		ofd.Filter = StringTable.GetString(2107978298);
		ofd.FilterIndex = 0;
		ofd.Multiselect = false;
		ofd.RestoreDirectory = false;
		ofd.InitialDirectory = mainFilePath_;
		if (ofd.ShowDialog() == DialogResult.OK)
		{
			// projectClose empties everything before openFile fills it in, so any field that
			// openFile does not reach keeps its reset value. Cancelling the dialog leaves the
			// current project untouched.
			projectClose();
			openFile(ofd.FileName);
		}
	}
	
	/// <summary>
	/// Reads the project file in two parts. First it reads the option lines up to the files section
	/// marker, or up to another section marker; then it reads the file list that follows.
	/// </summary>
	private void openFile (string path_) {
		FileStream fs = null;
		StreamReader sr = null;
		try {
			// setup main project settings
			fs = new FileStream(path_, FileMode.Open, FileAccess.Read, FileShare.Read, 1000);
			sr = new StreamReader(fs, Encoding.Default);
			// Skips everything up to the options header. A file without that header makes ReadLine
			// return null, which throws and is reported by the catch.
			while (sr.ReadLine().Trim() != StringTable.GetString(2107978449)) { }
			bool filesSectionReached;
			string optionsText = string.Empty;
			string line;
			while(true) {
				// If neither section marker appears, ReadLine returns null at the end of the file,
				// Trim throws, and the catch reports it.
				line = sr.ReadLine().Trim();
				if(line == StringTable.GetString(2107977878)) {
					filesSectionReached = true;
					break;
				}
				if(line == StringTable.GetString(2107979118)) {
					filesSectionReached = false;
					break;
				}
				// The option lines are joined with a separator, so each pattern below can match a
				// key anywhere in the block regardless of order.
				optionsText = optionsText + line + StringTable.GetString(2107979134);
			}
			// loaded becomes true only at the innermost step, after the file list has been read
			// and both tree loads have been attempted.
			bool loaded = false;
			Regex regex;
			Match match;
			
			// The options are matched as a chain. A missing required key stops the chain, leaves
			// loaded false and produces the load message; controls already set keep their new
			// values.
			regex = new Regex(StringTable.GetString(2107979127), RegexOptions.IgnoreCase);
			match = regex.Match(optionsText);
			// Groups.Count depends only on the pattern, so once Success holds, this test passes
			// whenever the pattern defines a capture group. The value always comes from group 1.
			if (match.Success && match.Groups.Count > 1) {
				binaryIndex_CheckBox.Checked = getBooleanFromYesOrNo(match.Groups[1].Value);
				regex = new Regex(StringTable.GetString(2107979155), RegexOptions.IgnoreCase);
				match = regex.Match(optionsText);
				if (match.Success && match.Groups.Count > 1) {
					binaryTOC_CheckBox.Checked = getBooleanFromYesOrNo(match.Groups[1].Value);
					regex = new Regex(StringTable.GetString(2107979213), RegexOptions.IgnoreCase);
					match = regex.Match(optionsText);
					// This key only has to be present; its value is not used.
					if (match.Success && match.Groups.Count > 1) {
						regex = new Regex(StringTable.GetString(2107979238), RegexOptions.IgnoreCase);
						match = regex.Match(optionsText);
						if (match.Success && match.Groups.Count > 1) {
							primaryFileBox.Text = match.Groups[1].Value;
							regex = new Regex(StringTable.GetString(2107976192), RegexOptions.IgnoreCase);
							match = regex.Match(optionsText);
							if (match.Success && match.Groups.Count > 1) {
								contents_TextBox.Text = match.Groups[1].Value;
								regex = new Regex(StringTable.GetString(2107976250), RegexOptions.IgnoreCase);
								match = regex.Match(optionsText);
								if (match.Success && match.Groups.Count > 1) {
									defaultTopic_TextBox.Text = match.Groups[1].Value;
									regex = new Regex(StringTable.GetString(2107976276), RegexOptions.IgnoreCase);
									match = regex.Match(optionsText);
									if (match.Success && match.Groups.Count > 1) {
										compileOption2_CheckBox.Checked = getBooleanFromYesOrNo(match.Groups[1].Value);
										regex = new Regex(StringTable.GetString(2107976330), RegexOptions.IgnoreCase);
										match = regex.Match(optionsText);
										if (match.Success && match.Groups.Count > 1) {
											index_TextBox.Text = match.Groups[1].Value;
											
											// language
											regex = new Regex(StringTable.GetString(2107976361), RegexOptions.IgnoreCase);
											match = regex.Match(optionsText);
											bool languageRead = true;
											// With more than two groups the language name is
											// matched against the first word of each list entry.
											// If nothing matches, the previous selection stays.
											if (match.Success && match.Groups.Count > 2) {
												string language = match.Groups[1].Value.Trim();
												char[] separators = new char[] { ' ' , ','};
												int count = language_ComboBox.Items.Count;
												for(int i = 0; i < count; i++) {
													string[] strList = ((string) language_ComboBox.Items[i]).Split(separators);
													// Exact, case-sensitive comparison of the first
													// token with the stored name.
													if(strList.Length > 0 && strList[0] == language)
													{
														language_ComboBox.SelectedIndex = i;
														break;
													}
												}
											} else if (match.Success && match.Groups.Count > 0) {
												language_ComboBox.SelectedIndex = 23;
											} else {
												languageRead = false;
											}
											
											if (languageRead) {
												regex = new Regex(StringTable.GetString(2107976414), RegexOptions.IgnoreCase);
												match = regex.Match(optionsText);
												if (match.Success && match.Groups.Count > 1) {
													title_TextBox.Text = match.Groups[1].Value;
													regex = new Regex(StringTable.GetString(2107976419), RegexOptions.IgnoreCase);
													match = regex.Match(optionsText);
													if (match.Success && match.Groups.Count > 1) {
														compileOption1_CheckBox.Checked = getBooleanFromYesOrNo(match.Groups[1].Value);
														
														// font
														regex = new Regex(StringTable.GetString(2107976451), RegexOptions.IgnoreCase);
														match = regex.Match(optionsText);
														bool fontRead = true;
														// Group 2 and group 3 make up the font text. Group 4
														// is matched against the first word of each charset
														// entry.
														if (match.Success && match.Groups.Count > 4) {
															font_TextBox.Text = match.Groups[2].Value + StringTable.GetString(2107979752) + match.Groups[3].Value;
															string charset = match.Groups[4].Value.Trim();
															char[] separators = new char[] { ' ' , ','};
															int count = charset_ComboBox.Items.Count;
															for(int i = 0; i < count; i++) {
																string[] strList = ((string) charset_ComboBox.Items[i]).Split(separators);
																if(strList.Length > 0 && strList[0] == charset)
																{
																	charset_ComboBox.SelectedIndex = i;
																	break;
																}
															}
														} else if (match.Success && match.Groups.Count > 0) {
															// Same fallback shape as the language: the startup
															// font text and the first charset entry are used.
															font_TextBox.Text = StringTable.GetString(2107980209);
															charset_ComboBox.SelectedIndex = 0;
														} else {
															fontRead = false;
														}
														
														if (fontRead) {
															regex = new Regex(StringTable.GetString(2107976497), RegexOptions.IgnoreCase);
															match = regex.Match(optionsText);
															if (match.Success && match.Groups.Count > 1) {
																compileOption3_CheckBox.Checked = getBooleanFromYesOrNo(match.Groups[1].Value);
																regex = new Regex(StringTable.GetString(2107976555), RegexOptions.IgnoreCase);
																match = regex.Match(optionsText);
																if (match.Success && match.Groups.Count > 1) {
																	logFile_TextBox.Text = match.Groups[1].Value;
																	
																	// When the options loop stopped at a different
																	// section marker, this skips forward to the files
																	// section before reading paths.
																	if (!filesSectionReached) {
																		while(sr.ReadLine().Trim() != StringTable.GetString(2107977878)) { }
																	}
																	// add in files to the list
																	while((line = sr.ReadLine()) != null) {
																		line = line.Trim();
																		int itemsCount = children_ListView.Items.Count;
																		ListView.ListViewItemCollection items = children_ListView.Items;
																		bool itemExists = false;
																		for(int i = 0; i < itemsCount; i++) {
																			if(items[i].SubItems[1].Text == line) {
																				itemExists = true;
																				break;
																			}
																		}
																		if (!itemExists) {
																			// Rows store the full path, and the background
																			// records whether the file exists on disk right now.
																			// readSitemapNodes later resets the rows that the
																			// contents tree references.
																			string correctedPath = Path.Combine(Path.GetDirectoryName(path_), line);
																			ListViewItem item = new ListViewItem(new string[] { Path.GetFileName(line), correctedPath });
																			if (File.Exists(correctedPath))
																				item.BackColor = foundFileColour;
																			else
																				item.BackColor = missingFileColour;
																			children_ListView.Items.Add(item);
																		}
																	}
																	// The path is set before the trees load, because
																	// they resolve node paths against the project
																	// directory.
																	SetFilePath(path_);
																	if (contents_TextBox.Text != string.Empty) {
																		// Each loader catches and reports its own errors, so
																		// a failure in one does not stop the other or keep
																		// loaded false.
																		loadContentsTreeView(Path.Combine(Path.GetDirectoryName(GetFilePath()), contents_TextBox.Text));
																	}
																	if (index_TextBox.Text != string.Empty) {
																		loadIndexTreeView(Path.Combine(Path.GetDirectoryName(GetFilePath()), index_TextBox.Text));
																	}
																	loaded = true;
																}
															}
														}
													}
												}
											}
										}
									}
								}
							}
						}
					}
				}
			}
			
			// Shown when the chain stopped at a missing key. A thrown exception goes to the catch
			// instead.
			if (!loaded)
				MessageBox.Show(StringTable.GetString(2107976579), StringTable.GetString(2107972017),
				                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} catch (System.Exception ex) {
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} finally {
			if (sr != null)
			{
				sr.Close();
				sr.Dispose();
			}
			if (fs != null)
			{
				fs.Close();
				fs.Dispose();
			}
			// Runs even after a failed load, so opening a project never leaves the title marked as
			// modified.
			setIsProjFileModified(false);
		}
	}
	
	/// <summary>
	/// Collects lines up to the first marker line, then reads the window options from that text.
	/// Entries are read only after the next group opener.
	/// </summary>
	private void loadContentsTreeView (string contentsFile) {
		// readSitemapNodes clears the tree again before filling it. A load that fails leaves the
		// tree empty.
		treeView_main.Nodes.Clear();
		FileStream fs = null;
		StreamReader sr = null;
		try {
			fs = new FileStream(contentsFile, FileMode.Open, FileAccess.Read, FileShare.Read, 1000);
			sr = new StreamReader(fs, Encoding.Default);
			bool loaded = false;
			string collected = string.Empty;
			while(true) {
				string line = sr.ReadLine();
				// The line is appended before the null check, so the collected text at end of
				// stream has a trailing separator.
				collected = collected + line + StringTable.GetString(2107979134);
				if(line == null)
					break;
				// Lines before the first marker are only collected. The window options are then
				// parsed once from everything gathered, including that marker line.
				if(line.Trim() != StringTable.GetString(2107979497))
					continue;
				
				// window settings
				flagForm.InitFlags(this, EventArgs.Empty);
				Regex regex = new Regex(StringTable.GetString(2107976647), RegexOptions.IgnoreCase);
				Match match = regex.Match(collected);
				if (match.Success && match.Groups.Count > 1) {
					// Parsed as hexadecimal, matching the lowercase hex that ProjectSave writes
					// from the OR of the checked flag items.
					int flags = Convert.ToInt32(match.Groups[1].Value, 16);
					CheckedListBox.ObjectCollection items = flagForm.firstFlags.Items;
					// For a stored value of 5, items with bit 0x1 or 0x4 are checked and an item
					// with only 0x2 is cleared. An item covering 0x6 is checked as well, because
					// one of its bits is set.
					for (int i = 0, count = items.Count; i < count; i++) {
						// An item is checked when any of its bits are set in the stored value.
						flagForm.firstFlags.SetItemChecked(i, (((FlagItem)items[i]).GetFlag() & flags) != 0);
					}
				}
				regex = new Regex(StringTable.GetString(2107975694), RegexOptions.IgnoreCase);
				match = regex.Match(collected);
				if (match.Success && match.Groups.Count > 1) {
					int flags = Convert.ToInt32(match.Groups[1].Value, 16);
					CheckedListBox.ObjectCollection items = flagForm.secondFlags.Items;
					for (int i = 0, count = items.Count; i < count; i++) {
						flagForm.secondFlags.SetItemChecked(i, (((FlagItem)items[i]).GetFlag() & flags) != 0);
					}
				}
				regex = new Regex(StringTable.GetString(2107975735), RegexOptions.IgnoreCase);
				match = regex.Match(collected);
				if (match.Success && match.Groups.Count > 1) {
					string imageType = match.Groups[1].Value;
					for (int i = 0, count = imageType_ComboBox.Items.Count; i < count; i++) {
						// Matched by exact item text, so an unknown image type keeps the current
						// selection.
						if (imageType_ComboBox.Items[i].ToString() == imageType) {
							imageType_ComboBox.SelectedIndex = i;
							break;
						}
					}
				}
				regex = new Regex(StringTable.GetString(2107975781), RegexOptions.IgnoreCase);
				match = regex.Match(collected);
				// Colour lines are optional, as ProjectSave omits default colours. When a line is
				// absent, the button keeps the colour it already has.
				if (match.Success && match.Groups.Count > 1) {
					foreColour_Button.BackColor = getColourFromString(match.Groups[1].Value);
				}
				regex = new Regex(StringTable.GetString(2107975824), RegexOptions.IgnoreCase);
				match = regex.Match(collected);
				if (match.Success && match.Groups.Count > 1) {
					backColour_Button.BackColor = getColourFromString(match.Groups[1].Value);
				}
				
				// After the options, lines are skipped up to the first group opener.
				// readSitemapNodes then reads the entries from the same reader position.
				while(true) {
					string nextLine = sr.ReadLine();
					if(nextLine == null)
						break;
					if(nextLine.Trim() != StringTable.GetString(2107979591))
						continue;
					loaded = readSitemapNodes(sr, treeView_main);
					break;
				}
				// The outer loop only runs until the first marker. This break ends it whether or
				// not an entry list was found.
				break;
			}
			
			if (!loaded)
				MessageBox.Show(StringTable.GetString(2107976579), StringTable.GetString(2107972017),
				                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} catch (System.Exception ex) {
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} finally {
			if (sr != null)
			{
				sr.Close();
				sr.Dispose();
			}
			if (fs != null)
			{
				fs.Close();
				fs.Dispose();
			}
			GC.Collect();
		}
	}
	
	/// <summary>
	/// Same scan as loadContentsTreeView without the window options: it skips to the first marker,
	/// then to the first group opener, and then hands the reader to readSitemapNodes.
	/// </summary>
	private void loadIndexTreeView (string indexFile) {
		treeView_index.Nodes.Clear();
		FileStream fs = null;
		StreamReader sr = null;
		try {
			fs = new FileStream(indexFile, FileMode.Open, FileAccess.Read, FileShare.Read, 1000);
			sr = new StreamReader(fs, Encoding.Default);
			bool loaded = false;
			while(true) {
				string line = sr.ReadLine();
				if(line == null)
					break;
				if(line.Trim() != StringTable.GetString(2107979497))
					continue;
				
				while(true) {
					string nextLine = sr.ReadLine();
					if(nextLine == null)
						break;
					if(nextLine.Trim() != StringTable.GetString(2107979591))
						continue;
					loaded = readSitemapNodes(sr, treeView_index);
					break;
				}
				break;
			}
			
			if (!loaded)
				MessageBox.Show(StringTable.GetString(2107976579), StringTable.GetString(2107972017),
				                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} catch (System.Exception ex) {
			MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		} finally {
			if (sr != null)
			{
				sr.Close();
				sr.Dispose();
			}
			if (fs != null)
			{
				fs.Close();
				fs.Dispose();
			}
			GC.Collect();
		}
	}
	
	// reads the nodes of a sitemap list into the tree; false when the list is not valid
	private bool readSitemapNodes(StreamReader sr, NodeTree tree)
	{
		// startNode is a detached root that collects the parsed entries. They move into the tree
		// only after the whole list has been parsed, so a rejected list leaves the tree as the
		// caller cleared it.
		TreeNode startNode = new TreeNode(StringTable.GetString(2107976655));
		TreeNode treeNode = startNode;
		// treeNode is the node that new entries are added under. lastNode is the most recently
		// added entry, which becomes the parent when a nested group opens.
		TreeNode lastNode = startNode;
		Regex entryRegex = new Regex(StringTable.GetString(2107975903), RegexOptions.IgnoreCase | RegexOptions.Compiled);
		string collected;
		while((collected = sr.ReadLine()) != null) {
			collected = collected.Trim();
			Match match = entryRegex.Match(collected);
			int groupCount = match.Groups.Count;
			// Only a match with exactly five groups is treated as an entry line. Other matching
			// lines are ignored.
			if (match.Success && groupCount > 0)
			{
				// Five groups means group 0 plus four captures. Groups 1 and 3 must equal fixed
				// texts, group 2 names the entry's kind, and group 4 holds its value.
				if (groupCount == 5)
				{
					TreeNode node = new TreeNode();
					bool isLocal = false;
					// Consumes consecutive entry lines for one node until a line of a different
					// kind or a path line appears. The text entry may repeat; the last one read
					// wins.
					do {
						// Any line whose fixed parts differ from the expected form rejects the
						// whole list. The caller then shows its load message.
						if (match.Groups[1].Value != StringTable.GetString(2107975948)
						    || match.Groups[3].Value != StringTable.GetString(2107975939))
							return false;
						if (match.Groups[2].Value != StringTable.GetString(2107975959)) {
							isLocal = true;
							break;
						}
						// Every occurrence of the delimiter text that ProjectBuild wraps around
						// the project path is stripped from the value.
						node.Text = match.Groups[4].Value.Replace(StringTable.GetString(2107979013), string.Empty);
						// ReadLine returns null at end of stream, so a list that ends mid-entry
						// throws here. The caller's catch reports it.
						collected = sr.ReadLine().Trim();
						match = entryRegex.Match(collected);
					} while (match.Success && match.Groups.Count == 5);
					
					if (isLocal) {
						// Once the loop leaves on a non-text entry, that entry must be the local
						// path. Anything else rejects the list.
						if (match.Groups[2].Value != StringTable.GetString(2107975976))
							return false;
						string localPath = match.Groups[4].Value.Replace(StringTable.GetString(2107979013), string.Empty)
							.Replace(StringTable.GetString(2107975994), StringTable.GetString(2107975986));
						// A file that appears in the contents tree has its list row reset to the
						// normal background. Rows still coloured afterwards are files that the
						// tree does not reference.
						ListView.ListViewItemCollection items = children_ListView.Items;
						for (int i = 0, count = items.Count; i < count; i++) {
							// Rows may hold either the stored relative path or the full path
							// joined to the project directory, so both forms are compared.
							string fullPath = Path.Combine(Path.GetDirectoryName(GetFilePath()), localPath);
							if ((items[i].SubItems[1].Text == localPath)
							    || (items[i].SubItems[1].Text == fullPath)) {
								items[i].BackColor = children_ListView.BackColor;
								break;
							}
						}
						// Name holds the full path again, and savePaths and saveContentsNodes
						// shorten it when writing.
						node.Name = Path.Combine(Path.GetDirectoryName(GetFilePath()), localPath);
					} else {
						node.Name = string.Empty;
					}
					treeNode.Nodes.Add(node);
					lastNode = node;
					node.ImageIndex = 2;
					node.SelectedImageIndex = 2;
					// The parent is always set, because even top-level entries sit under
					// startNode. This switches the parent to the folder icon.
					node.Parent.ImageIndex = 0;
					node.Parent.SelectedImageIndex = 0;
				}
			} else if (collected == StringTable.GetString(2107979591)) {
				// A group opener makes the entry just read the parent of the entries that follow.
				treeNode = lastNode;
			} else if (collected == StringTable.GetString(2107979697)) {
				// The walk climbs up on each group closer. Once it climbs past startNode the
				// parent is null and reading stops.
				if (treeNode == null)
					break;
				treeNode = treeNode.Parent;
			} else if (collected == StringTable.GetString(2107979497) || collected == StringTable.GetString(2107976010)) {
				// nothing to do
			} else if (collected.Contains(StringTable.GetString(2107979513))) {
				// A line containing the end text stops reading. The tree is still filled from
				// whatever was parsed up to that point.
				break;
			}
		}
		tree.Nodes.Clear();
		// Nodes are moved from startNode into the tree. Adding a node to a new collection requires
		// it to leave the old one, which is why this steps over the list.
		foreach (TreeNode tn in startNode.Nodes)
			tree.Nodes.Add(tn);
		// true only means the list was not rejected. A list without any entries also returns true
		// and leaves the tree empty.
		return true;
	}
	#endregion
	
	#region options
	void SetDefaultTopic(object sender, EventArgs e)
	{
		// Stores the selected node's full path. ProjectSave writes it relative to the project
		// folder.
		if (treeView_main.LastSelectedNode() == null)
			return;
		defaultTopic_TextBox.Text = treeView_main.LastSelectedNode().Name;
		setIsProjFileModified(true);
	}
	
	/// <summary>
	/// The font text is "name,size". The first part is used as the name, and a size that does not
	/// parse leaves 10. A value without a comma makes the index 1 lookup throw.
	/// </summary>
	void ChooseFont(object sender, EventArgs e)
	{
		FontDialog fontDialog = new FontDialog();
		fontDialog.AllowSimulations = true;
		fontDialog.AllowScriptChange = true;
		fontDialog.AllowVectorFonts = true;
		fontDialog.AllowVerticalFonts = true;
		fontDialog.FixedPitchOnly = false;
		fontDialog.FontMustExist = true;
		fontDialog.ShowApply = false;
		fontDialog.ShowEffects = false;
		string[] fontParts = font_TextBox.Text.Split(new char[] { ',' });
		float fontSize = 10f;
		float.TryParse(fontParts[1], out fontSize);
		fontDialog.Font = new Font(fontParts[0], fontSize);
		fontDialog.ShowHelp = false;
		// The size is truncated to a whole number, so a 10.5 point font is stored as 10. The text
		// placed between name and size is the same entry that ProjectSave writes between the font
		// text and the charset.
		if (fontDialog.ShowDialog() == DialogResult.OK)
			font_TextBox.Text = fontDialog.Font.Name + StringTable.GetString(2107977728) + ((int)fontDialog.Font.Size).ToString();
	}
	
	void ChooseBackColour(object sender, EventArgs e)
	{
		ColorDialog colorDialog = new ColorDialog();
		colorDialog.Color = backColour_Button.BackColor;
		colorDialog.FullOpen = true;
		colorDialog.AnyColor = true;
		colorDialog.ShowHelp = false;
		colorDialog.SolidColorOnly = true;
		// The button's background is where the colour is kept. ProjectSave reads it from there,
		// and loadContentsTreeView sets it there.
		if (colorDialog.ShowDialog(this) == DialogResult.OK) {
			backColour_Button.BackColor = colorDialog.Color;
			setIsProjFileModified(true);
		}
	}
	
	void ChooseForeColour(object sender, EventArgs e)
	{
		ColorDialog colorDialog = new ColorDialog();
		colorDialog.Color = foreColour_Button.BackColor;
		colorDialog.FullOpen = true;
		colorDialog.AnyColor = true;
		colorDialog.ShowHelp = false;
		colorDialog.SolidColorOnly = true;
		if (colorDialog.ShowDialog(this) == DialogResult.OK) {
			foreColour_Button.BackColor = colorDialog.Color;
			setIsProjFileModified(true);
		}
	}
	
	/// <summary>
	/// Shared change handler for the option controls. It also fires when code assigns those
	/// controls, as projectClose and openFile do.
	/// </summary>
	public void OnFieldChanged(object sender, EventArgs e)
	{
		setIsProjFileModified(true);
	}
	
	/// <summary>
	/// One button both shows and hides the flag form. Because the form is hidden and never closed,
	/// its lists keep their checks.
	/// </summary>
	void ToggleFlagForm(object sender, EventArgs e)
	{
		if (flagForm.Visible) {
			flagForm.Hide();
			return;
		}
		flagForm.Show();
	}
	
	void BrowseCompiler(object sender, EventArgs e)
	{
		OpenFileDialog ofd = new OpenFileDialog();
		ofd.Filter = StringTable.GetString(2107977221);
		ofd.Title = StringTable.GetString(2107977280);
		ofd.Multiselect = false;
		ofd.RestoreDirectory = true;
		// If the expected compiler folder exists, the dialog starts there on the second filter;
		// otherwise it starts in Program Files on the first filter.
		string programFiles = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles);
		string compilerDir = Path.Combine(programFiles, StringTable.GetString(2107977342));
		if (Directory.Exists(compilerDir)) {
			ofd.InitialDirectory = compilerDir;
			ofd.FilterIndex = 2;
		} else {
			ofd.InitialDirectory = programFiles;
			ofd.FilterIndex = 1;
		}
		// Setting the text fires OnFieldChanged, so choosing a compiler marks the project
		// modified.
		if (ofd.ShowDialog() == DialogResult.OK)
			compiler_TextBox.Text = ofd.FileName;
	}
	
	// lets the user pick a file in the project directory
	private void browseProjectFile(ref TextBox textBox, string filter)
	{
		// Does nothing without a project, because the chosen file has to sit in the project
		// folder.
		if (mainFilePath_ == string.Empty)
			return;
		OpenFileDialog ofd;
		// The dialog reopens until the user picks a file directly in the project folder or
		// cancels. Files in subfolders are refused too.
		while (true) {
			ofd = new OpenFileDialog();
			ofd.Filter = filter;
			ofd.Title = StringTable.GetString(2107977351);
			ofd.FilterIndex = 1;
			ofd.Multiselect = false;
			ofd.RestoreDirectory = false;
			// CheckFileExists is off, so the user can type a name that does not exist yet, such as
			// an output file still to be created.
			ofd.CheckFileExists = false;
			ofd.CheckPathExists = true;
			ofd.InitialDirectory = mainFilePath_;
			if (ofd.ShowDialog() != DialogResult.OK)
				return;
			if (Path.GetDirectoryName(ofd.FileName) == Path.GetDirectoryName(mainFilePath_))
				break;
			MessageBox.Show(StringTable.GetString(2107977396), StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}
		// Because the folders match, getRelativePath reduces the path to the bare file name, so
		// C:\P\out.log becomes out.log.
		textBox.Text = getRelativePath(ofd.FileName);
	}
	
	void BrowsePrimaryFile(object sender, EventArgs e)
	{
		browseProjectFile(ref primaryFileBox, StringTable.GetString(2107977456));
	}
	
	void BrowseLogFile(object sender, EventArgs e)
	{
		browseProjectFile(ref logFile_TextBox, StringTable.GetString(2107977490));
	}
	
	void BrowseContentsFile(object sender, EventArgs e)
	{
		browseProjectFile(ref contents_TextBox, StringTable.GetString(2107977525));
	}
	
	void BrowseIndexFile(object sender, EventArgs e)
	{
		browseProjectFile(ref index_TextBox, StringTable.GetString(2107977559));
	}
	#endregion
	
	#region build
	/// <summary>
	/// Saves first, so the compiler reads the files as they are on screen. If the user cancels the
	/// save dialog on an unsaved project, the path stays empty and the build stops.
	/// </summary>
	void ProjectBuild(object sender, EventArgs e)
	{
		ProjectSave(this, EventArgs.Empty);
		if (GetFilePath() == string.Empty)
			return;
		// A missing compiler switches to the project tab and selects the whole compiler path so
		// that typing replaces it.
		if (!File.Exists(compiler_TextBox.Text)) {
			MessageBox.Show(StringTable.GetString(2107978801), StringTable.GetString(2107972017),
			                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
			tabControl_Main.SelectedTab = tabPage_Project;
			compiler_TextBox.Focus();
			compiler_TextBox.Select(0, compiler_TextBox.Text.Length);
			return;
		}
		
		// Clears both the box and the shared snapshot, so the first tick does not show output from
		// the previous build.
		logForm.outputBox.Text = outputString = string.Empty;
		if (!logForm.Visible)
			logForm.Show(this);
		logForm.BeginBuild();
		logForm.WindowState = FormWindowState.Maximized;
		// 333 ms between refreshes, about three per second.
		buildOutputViewTimer.Interval = 333;
		// The handler is removed before it is added, so repeated builds keep exactly one Tick
		// handler instead of stacking them.
		buildOutputViewTimer.Tick -= new EventHandler(QuickOutputView);
		buildOutputViewTimer.Tick += new EventHandler(QuickOutputView);
		buildOutputViewTimer.Start();
		
		// compile and capture the output
		buildProcess = new Process();
		buildProcess.StartInfo.FileName = compiler_TextBox.Text;
		// The project path is wrapped in quote-like delimiters so that a path with spaces reaches
		// the compiler as a single argument.
		buildProcess.StartInfo.Arguments = StringTable.GetString(2107979013) + GetFilePath() + StringTable.GetString(2107979013);
		// Redirecting standard output requires UseShellExecute to be false.
		buildProcess.StartInfo.UseShellExecute = false;
		buildProcess.StartInfo.RedirectStandardOutput = true;
		buildProcess.StartInfo.CreateNoWindow = true;
		buildProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
		// OutputDataReceived runs on a thread-pool thread, so buildString touches only
		// buildCapture and outputString and never a control.
		buildProcess.OutputDataReceived += new DataReceivedEventHandler(buildString);
		buildProcess.Start();
		// Priority can only be set after Start, once the process exists.
		buildProcess.PriorityClass = ProcessPriorityClass.BelowNormal;
		// The capture buffer is reset before reading begins, so no line of this run is lost to the
		// reset.
		buildCapture.Length = 0;
		buildProcess.BeginOutputReadLine();
	}
	
	/// <summary>
	/// Stops the timer and cancels output reading once the compiler has exited. The short sleep
	/// gives the reader thread time to deliver the last lines before reading is cancelled, and
	/// those lines are shown here, as no tick follows.
	/// </summary>
	private void OnBuildCompleteQuick(object sender, EventArgs e)
	{
		logForm.EndBuild();
		System.Threading.Thread.Sleep(77);
		// Stopping the timer keeps later ticks from running this completion step a second time.
		buildOutputViewTimer.Stop();
		buildProcess.CancelOutputRead();
		logForm.outputBox.Text = outputString;
		logForm.outputBox.Select(outputString.Length, 0);
		logForm.outputBox.ScrollToCaret();
	}
	
	void buildString(object sender, DataReceivedEventArgs e)
	{
		string text = e.Data;
		// e.Data is null when the stream ends, and appending null adds nothing. Every line, an
		// empty one too, ends with a line break.
		buildCapture.Append(text);
		if (text != null)
			buildCapture.Append(Environment.NewLine);
		// outputString is volatile, so the timer thread sees each new snapshot. Each snapshot is a
		// fresh immutable string, so a tick that reads between appends still shows consistent
		// text.
		outputString = buildCapture.ToString();
	}
	
	/// <summary>
	/// Runs on the UI timer every 333 ms. It copies the latest snapshot, scrolls to the end, and
	/// finishes the build once the process has exited.
	/// </summary>
	private void QuickOutputView(object sender, EventArgs e)
	{
		// The full snapshot replaces the box text on every tick. Selecting an empty range at its
		// end and scrolling to it keeps the newest line in view.
		logForm.outputBox.Text = outputString;
		logForm.outputBox.Select(outputString.Length, 0);
		logForm.outputBox.ScrollToCaret();
		// Output still in flight when HasExited turns true is shown by the completion step below,
		// which waits briefly before stopping the timer and cancelling the read.
		if (buildProcess.HasExited) {
			OnBuildCompleteQuick(this, EventArgs.Empty);
		}
	}
	
	void RunCompiledFile(object sender, EventArgs e)
	{
		try {
			// The primary file box names the compiled output relative to the project folder.
			// Nothing happens until that file exists.
			if (GetFilePath() == string.Empty)
				return;
			string compiledFile = Path.Combine(Path.GetDirectoryName(mainFilePath_), primaryFileBox.Text);
			if (!File.Exists(compiledFile))
				return;
			Process process = new Process();
			process.StartInfo.FileName = compiledFile;
			process.StartInfo.ErrorDialog = true;
			// UseShellExecute opens the file with its registered application, and ErrorDialog
			// shows the system's error dialog if that fails.
			process.StartInfo.UseShellExecute = true;
			process.StartInfo.WindowStyle = ProcessWindowStyle.Maximized;
			process.Start();
		} catch (System.Exception ex) {
			reportError(ex);
		}
	}
	#endregion
	
	void MainForm_FormClosing(object sender, FormClosingEventArgs e)
	{
		// Yes saves and lets the form close once the save succeeded, No closes without saving, and
		// Cancel keeps the form open.
		if (isProjFileModified()) {
			DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107976001), StringTable.GetString(2107978261),
			                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
			if (dialogResult == DialogResult.Yes) {
				ProjectSave(this, EventArgs.Empty);
				// A modified project always has a path, so ProjectSave writes without a dialog. A
				// failed write leaves the flag set, and the form stays open.
				e.Cancel = isProjFileModified();
				return;
			}
			if (dialogResult == DialogResult.Cancel)
				e.Cancel = true;
		}
	}
	
	#region main menu
	void mainMenu_New(object sender, EventArgs e)
	{
		ProjectNew(this, EventArgs.Empty);
	}
	
	void mainMenu_Open(object sender, EventArgs e)
	{
		ProjectOpen(this, EventArgs.Empty);
	}
	
	void mainMenu_Save(object sender, EventArgs e)
	{
		ProjectSave(this, EventArgs.Empty);
	}
	
	void mainMenu_Exit(object sender, EventArgs e)
	{
		this.Close();
	}
	
	void mainMenu_ShowIndex(object sender, EventArgs e)
	{
		// Collapsing the lower panel hides the index tree, and the index details box follows the
		// same check state.
		treeSplit.Panel2Collapsed = !menu_showIndex.Checked;
		indexGroupBox.Visible = menu_showIndex.Checked;
	}
	
	void mainMenu_Help(object sender, EventArgs e)
	{
		ShowHelp(this, EventArgs.Empty);
	}
	
	void mainMenu_About(object sender, EventArgs e)
	{
		splashForm.Show();
	}
	
	void ShowHelp(object sender, EventArgs e)
	{
		// The help file is looked for next to the running assembly and opened with its registered
		// application. Nothing happens if it is missing.
		string helpFile = Path.Combine(Path.GetDirectoryName(GetAppPath()), StringTable.GetString(2107976178));
		if (File.Exists(helpFile))
			Process.Start(helpFile);
	}
	
	protected string GetAppPath()
	{
		return Assembly.GetExecutingAssembly().Location;
	}
	#endregion
	
	#region toolbar
	void NewNode(object sender, EventArgs e)
	{
		// The new node has an empty Name and icon 2. savePaths writes no line for it, and the
		// contents file gets no local entry for it.
		TreeNode tn = treeView_main.Nodes.Add(string.Empty, StringTable.GetString(2107970928), 2);
		treeView_main.Focus();
		// The tree takes focus so that the label edit starts in it. The finished edit goes through
		// treeView_AfterLabelEdit, which marks the project modified.
		tn.BeginEdit();
	}
	
	void AddFilesToList(object sender, EventArgs e)
	{
		OpenFileDialog ofd = new OpenFileDialog();
		ofd.CheckFileExists = true;
		ofd.Filter = StringTable.GetString(2107980278);
		ofd.FilterIndex = 0;
		ofd.Multiselect = true;
		ofd.RestoreDirectory = false;
		ofd.InitialDirectory = mainFilePath_;
		// Files added here only join the list. No tree node is created for them.
		if (ofd.ShowDialog() == DialogResult.OK) {
			foreach (string file in ofd.FileNames)
				addFileToList(file, false);
		}
	}
	
	/// <summary>
	/// Adds a path once; matching is by exact text in the path column. Files added with the tree
	/// get the normal background, and files added to the list alone get the "found" colour. Returns
	/// whether a row was added.
	/// </summary>
	private bool addFileToList(string path, bool inTree)
	{
		ListView.ListViewItemCollection items = children_ListView.Items;
		int itemCount = items.Count;
		bool isNew = true;
		// Linear scan of column 1 by exact text, so C:\a.htm and c:\a.htm count as different
		// files.
		for (int i = 0; i < itemCount; i++) {
			if (items[i].SubItems[1].Text == path) {
				isNew = false;
				break;
			}
		}
		if (isNew) {
			ListViewItem item = new ListViewItem(new string[] { Path.GetFileName(path), path });
			if (inTree)
				item.BackColor = children_ListView.BackColor;
			else
				item.BackColor = foundFileColour;
			children_ListView.Items.Add(item);
		}
		return isNew;
	}
	#endregion
	
	#region HTMHelpers
	/// <summary>
	/// Scans the file character by character and returns the text between the opening tag and its
	/// closing tag, compared case-insensitively. Text is collected only after the opening tag.
	/// Before that, the buffer is reset at each tag.
	/// </summary>
	private string treeNodeText(string path, string htmStartOfTag)
	{
		FileStream fs = null;
		StreamReader sr = null;
		try {
			fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read, 7000);
			sr = new StreamReader(fs, Encoding.Default);
			int charInt = 0;
			bool insideHTMLTag = false;
			bool startPushChars = false;
			StringBuilder sbRead1 = new StringBuilder(10000);
			StringBuilder sbRead2 = new StringBuilder(2000);
			string toTest = htmStartOfTag.ToUpper();
			while (true) {
				charInt = sr.Read();
				if (charInt == -1)
					break;
				
				// Text inside a tag is gathered separately and compared once the tag ends.
				if (charInt == '<') {
					insideHTMLTag = true;
					sbRead2.Length = 0;
				}else if (charInt == '>') {
					insideHTMLTag = false;
					// The closing tag is the prefix string followed by the tag name.
					if (sbRead2.ToString().Trim().ToUpper() == StringTable.GetString(2107975994) + toTest) {
						return sbRead1.ToString();
					}else if(sbRead2.ToString().Trim().ToUpper() == toTest) {
						startPushChars = true;
					}else if(!startPushChars) {
						sbRead1.Length = 0;
					}
				}else if(insideHTMLTag) {
					sbRead2.Append((char)charInt);
				}else if(startPushChars) {
					sbRead1.Append((char)charInt);
				}
			}// read file until (-1):EOF
		} catch (System.Exception) {
			System.Console.Beep();
		} finally {
			if (fs != null) {
				fs.Close();
			}
			if (sr != null) {
				sr.Close();
			}
		}
		// A missing tag, a read error or the end of the file all return the same fixed text.
		return StringTable.GetString(2107976116);
	}
	
	/// <summary>
	/// Each of three fixed texts is replaced, in order, by the same fixed text, which is also the
	/// entry UpdateTitle places before the file name. Titles taken from tags pass through here
	/// before they reach a node.
	/// </summary>
	protected string NormalizeLineBreaks(string str) {
		return str.Replace(StringTable.GetString(2107979134), StringTable.GetString(2107980195))
			.Replace(StringTable.GetString(2107976128), StringTable.GetString(2107980195))
			.Replace(StringTable.GetString(2107976152), StringTable.GetString(2107980195));
	}
	#endregion
	
	#region Branch context menu
	void DocContextMenu_Opening(object sender, System.ComponentModel.CancelEventArgs e)
	{
		// Adding files works with zero or one node selected. Single-node actions need exactly one.
		// Batch actions need at least one. Everything is disabled while no project is open.
		int nList = treeView_main.GetSelectedNodes().Count;
		string projectFileName = GetFilePath();
		
		bool check = (nList == 1 || nList == 0);
		if (projectFileName == string.Empty)
			check = false;
		addFilesContextItem.Enabled = check;
		
		check = (nList == 1);
		if (projectFileName == string.Empty)
			check = false;
		renameContextItem.Enabled = check;
		setDefaultTopicContextItem.Enabled = check;
		openFileContextItem.Enabled = check;
		// Open-with-tool sits in the Tools submenu but needs exactly one selected node, unlike the
		// rest of that submenu.
		openWithToolContextItem.Enabled = check;
		
		check = (nList > 0);
		if (projectFileName == string.Empty)
			check = false;
		titleContextItem.Enabled = check;
		addToIndexContextItem.Enabled = check;
		deleteContextItem.Enabled = check;
		toolsContextItem.Enabled = check;
	}
	
	void DeleteMenu_Click(object sender, EventArgs e)
	{
		DeleteNodes_Click(this, EventArgs.Empty);
	}
	
	void RenameMenu_Click(object sender, EventArgs e)
	{
		TreeNode tn = treeView_main.LastSelectedNode();
		if (tn != null)
			tn.BeginEdit();
	}
	
	void AddFilesMenu_Click(object sender, EventArgs e)
	{
		AddFilesAsNodes(this, EventArgs.Empty);
	}
	
	void SetDefaultTopicMenu_Click(object sender, EventArgs e)
	{
		SetDefaultTopic(this, EventArgs.Empty);
	}
	
	void TitleFromFileNameWithoutExtension_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			// Nodes without a file keep their title. For C:\P\intro.htm this gives intro, while
			// TitleFromFileName below gives intro.htm.
			string pathName = node.Name.Trim();
			if (pathName != string.Empty)
				node.Text = Path.GetFileNameWithoutExtension(pathName);
		}
		// The project is marked modified even when no title changed.
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	void TitleFromFileName_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			string pathName = node.Name.Trim();
			if (pathName != string.Empty)
				node.Text = Path.GetFileName(pathName);
		}
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	void OpenFileMenu_Click(object sender, EventArgs e)
	{
		TreeNode tn = treeView_main.LastSelectedNode();
		// Starts a fixed program and passes it the node's path wrapped in fixed delimiter texts.
		if (tn != null && tn.Name != string.Empty)
			Process.Start(StringTable.GetString(2107976089), StringTable.GetString(2107979013) + tn.Name + StringTable.GetString(2107976100));
	}
	
	void TitleFromFirstTag_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			string pathName = node.Name.Trim();
			if (pathName != string.Empty) {
				// treeNodeText returns a fixed fallback text when the tag is missing, so such a
				// node gets that text as its title.
				string text = treeNodeText(pathName, StringTable.GetString(2107976144));
				node.Text = NormalizeLineBreaks(text);
			}
		}
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	void TitleFromSecondTag_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			string pathName = node.Name.Trim();
			if (pathName != string.Empty) {
				string text = treeNodeText(pathName, StringTable.GetString(2107976164));
				node.Text = NormalizeLineBreaks(text);
			}
		}
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	void TitleFromThirdTag_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			string pathName = node.Name.Trim();
			if (pathName != string.Empty) {
				string text = treeNodeText(pathName, StringTable.GetString(2107976189));
				node.Text = NormalizeLineBreaks(text);
			}
		}
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	void AddToIndex_Click(object sender, EventArgs e)
	{
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			// Copies the title and path into a new top-level index node. Adding the same node
			// twice creates two index entries.
			TreeNode indexNode = new TreeNode();
			indexNode.Text = node.Text;
			indexNode.Name = node.Name;
			indexNode.BackColor = treeView_index.BackColor;
			indexNode.ForeColor = treeView_index.ForeColor;
			indexNode.ImageIndex = 0;
			treeView_index.Nodes.Add(indexNode);
		}
		if (!isModified_)
			setIsProjFileModified(true);
	}
	
	/// <summary>
	/// Rewrites each selected file through a temporary copy. The original is replaced only if
	/// reading and writing both finished without an exception.
	/// </summary>
	void CleanTags_Click(object sender, EventArgs e)
	{
		DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107977591), StringTable.GetString(2107977704),
		                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
		if (dialogResult == DialogResult.Cancel)
			return;
		Regex regex1 = new Regex(StringTable.GetString(2107977722));
		Regex regex2 = new Regex(StringTable.GetString(2107976743));
		// Each file has its own try, so a failure beeps and affects only that file.
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			FileStream fsRead = null;
			StreamReader sr = null;
			FileStream fsWrite = null;
			StreamWriter sw = null;
			bool ok = true;
			string tempPath = string.Empty;
			try {
				string pathName = node.Name;
				// continue inside the try still runs the finally block. tempPath is still empty
				// there, so no file swap happens.
				if (pathName == string.Empty)
					continue;
				fsRead = new FileStream(pathName, FileMode.Open, FileAccess.Read, FileShare.Read, 7000);
				sr = new StreamReader(fsRead, Encoding.Default);
				// The temporary copy sits next to the original with a fixed suffix, so the final
				// move stays in the same folder.
				tempPath = pathName + StringTable.GetString(2107976774);
				fsWrite = new FileStream(tempPath, FileMode.Create, FileAccess.Write, FileShare.Read);
				sw = new StreamWriter(fsWrite, Encoding.Default, 7000);
				int charInt = 0;
				bool insideHTMLTag = false;
				bool writing = true;
				StringBuilder tagText = new StringBuilder(100);
				StringBuilder text = new StringBuilder(10000);
				// Content between the skip tag and its closing tag is dropped. Every other tag
				// passes through the two patterns, and a tag left empty is removed.
				string skipTag = StringTable.GetString(2107976793);
				while (true) {
					charInt = sr.Read();
					if (charInt == -1)
						break;
					if (charInt == '<') {
						insideHTMLTag = true;
						tagText.Length = 0;
					} else if (charInt == '>') {
						insideHTMLTag = false;
						// The tag name is the first space-separated token, upper-cased, so
						// attributes and letter case do not affect the skip test.
						string[] parts = tagText.ToString().Trim().ToUpper().Split(new char[] { ' ' });
						string tagName = parts.Length > 0 ? parts[0] : string.Empty;
						// The closing skip tag resumes output and the opening one pauses it.
						// Neither skip tag is written, and neither is any tag or text while output
						// is paused.
						if (tagName == StringTable.GetString(2107975994) + skipTag) {
							writing = true;
						} else if (tagName == skipTag) {
							writing = false;
						} else if (writing) {
							string tag = tagText.ToString().Trim();
							tag = regex1.Replace(tag, string.Empty);
							tag = regex2.Replace(tag, string.Empty);
							if (tag.Trim() != string.Empty)
								text.Append("<" + tag + ">");
							// Pending text is flushed only when a tag closes, so trailing text
							// after the last '>' is not written.
							sw.Write(text.ToString());
							text.Length = 0;
							tagText.Length = 0;
						}
					} else if (insideHTMLTag) {
						tagText.Append((char)charInt);
					} else if (writing) {
						text.Append((char)charInt);
					}
				}
			} catch (System.Exception) {
				System.Console.Beep();
				ok = false;
			} finally {
				if (sr != null)
					sr.Close();
				if (fsRead != null)
					fsRead.Close();
				if (sw != null) {
					sw.Flush();
					sw.Close();
				}
				if (fsWrite != null)
					fsWrite.Close();
				// The swap runs inside finally, and only when ok is true and the temporary file
				// was created.
				if (ok && tempPath != string.Empty) {
					// The original is deleted before the move because File.Move fails when the
					// destination already exists.
					File.Delete(node.Name);
					File.Move(tempPath, node.Name);
				}
			}
		}
	}
	
	/// <summary>
	/// {count} placeholders are replaced by a running number that starts at the dialog's count and
	/// goes up by one per node. For example, with start 1 and three nodes, the nodes get 1, 2 and
	/// 3.
	/// </summary>
	void ReplaceText_Click(object sender, EventArgs e)
	{
		ItemDialog dialog = new ItemDialog();
		if (dialog.ShowDialog() == DialogResult.OK) {
			string name = dialog.GetName();
			string value = dialog.GetValue();
			int count = dialog.GetCount();
			// An empty search or insert text is refused before any node changes.
			if (name == string.Empty) {
				MessageBox.Show(StringTable.GetString(2107976810), StringTable.GetString(2107972017),
				                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}
			if (dialog.GetMode() == InsertMode.Replace) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
					// The number goes up once per node in GetSelectedNodes order. With a start of
					// 5, the first node uses 5 and the second uses 6.
					string number = count.ToString();
					// In Replace mode the number is substituted into both the search text and the
					// replacement.
					string find = name.Replace(StringTable.GetString(2107976851), number);
					string replace = value.Replace(StringTable.GetString(2107976851), number);
					// Every occurrence of the text in the title is replaced. A title without it
					// stays the same but still uses up a number.
					node.Text = node.Text.Replace(find, replace);
					count++;
				}
			} else if (dialog.GetMode() == InsertMode.Append) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
					string text = name.Replace(StringTable.GetString(2107976851), count.ToString());
					// Append, Prepend and Overwrite insert the name text. The value box is read
					// only in Replace mode.
					node.Text = node.Text + text;
					count++;
				}
			} else if (dialog.GetMode() == InsertMode.Prepend) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
					string text = name.Replace(StringTable.GetString(2107976851), count.ToString());
					node.Text = text + node.Text;
					count++;
				}
			} else if (dialog.GetMode() == InsertMode.Overwrite) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
					string text = name.Replace(StringTable.GetString(2107976851), count.ToString());
					node.Text = text;
					count++;
				}
			}
			// Set even when no title changed.
			setIsProjFileModified(true);
		}
	}
	
	void OpenWithTool_Click(object sender, EventArgs e)
	{
		TreeNode tn = treeView_main.LastSelectedNode();
		if (tn != null && tn.Name != string.Empty)
			Process.Start(StringTable.GetString(2107976873), tn.Name);
	}
	
	/// <summary>
	/// Rewrites link targets in each selected file. A target is tried first next to the file and
	/// then by name in the project folder. A link that cannot be found has its whole tag dropped.
	/// Found targets become relative to the file.
	/// </summary>
	void FixLinks_Click(object sender, EventArgs e)
	{
		DialogResult dialogResult = MessageBox.Show(StringTable.GetString(2107976887), StringTable.GetString(2107977704),
		                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
		if (dialogResult == DialogResult.Cancel)
			return;
		// Group 1 of the pattern is the link target. Each match in a tag is rewritten to the new
		// target.
		Regex linkRegex = new Regex(StringTable.GetString(2107977010));
		foreach (TreeNode node in treeView_main.GetSelectedNodes()) {
			FileStream fsRead = null;
			StreamReader sr = null;
			FileStream fsWrite = null;
			StreamWriter sw = null;
			bool ok = true;
			string tempPath = string.Empty;
			try {
				string pathName = node.Name;
				if (pathName == string.Empty)
					continue;
				fsRead = new FileStream(pathName, FileMode.Open, FileAccess.Read, FileShare.Read, 7000);
				sr = new StreamReader(fsRead, Encoding.Default);
				tempPath = pathName + StringTable.GetString(2107976774);
				fsWrite = new FileStream(tempPath, FileMode.Create, FileAccess.Write, FileShare.Read);
				sw = new StreamWriter(fsWrite, Encoding.Default, 7000);
				int charInt = 0;
				bool insideHTMLTag = false;
				StringBuilder tagText = new StringBuilder(100);
				StringBuilder text = new StringBuilder(10000);
				while (true) {
					charInt = sr.Read();
					if (charInt == -1)
						break;
					if (charInt == '<') {
						insideHTMLTag = true;
						tagText.Length = 0;
					} else if (charInt == '>') {
						insideHTMLTag = false;
						// The upper-cased first token is the tag name, which decides below whether
						// a found page target is renamed.
						string[] parts = tagText.ToString().Trim().ToUpper().Split(new char[] { ' ' });
						string tagName = parts.Length > 0 ? parts[0] : string.Empty;
						string tag = tagText.ToString().Trim();
						bool keepTag = true;
						Match match = linkRegex.Match(tag);
						if (match.Success) {
							// Encoded characters are decoded before the file test and encoded
							// again before the link is written back.
							string link = match.Groups[1].Value.Replace(StringTable.GetString(2107977049), StringTable.GetString(2107977071))
								.Replace(StringTable.GetString(2107977063), StringTable.GetString(2107977085));
							// First try: the target relative to the folder of the file being
							// edited.
							link = Path.Combine(Path.GetDirectoryName(pathName), link);
							bool found = File.Exists(link);
							if (!found) {
								// Second try: the bare file name in the project folder, which
								// finds targets whose folder part does not match.
								link = Path.Combine(Path.GetDirectoryName(mainFilePath_), Path.GetFileName(link));
								found = File.Exists(link);
							}
							if (!found) {
								keepTag = false;
								link = match.Groups[0].Value;
							} else {
								// For this tag name, a found target with one of the two page
								// extensions is renamed on disk with a suffix, and the link
								// follows the new name.
								if (tagName == StringTable.GetString(2107977077)) {
									if (Path.GetExtension(link) == StringTable.GetString(2107981773) || Path.GetExtension(link) == StringTable.GetString(2107981760)) {
										string renamed = link + StringTable.GetString(2107977099);
										File.Move(link, renamed);
										link = renamed;
									}
								}
								// For example, editing C:\P\a\page.htm with a target found at
								// C:\P\a\img\x.gif gives img\x.gif. A target found in C:\P stays
								// absolute because it is not below C:\P\a.
								link = getRelativePathTo(link, pathName);
							}
							link = link.Replace(StringTable.GetString(2107977071), StringTable.GetString(2107977049))
								.Replace(StringTable.GetString(2107977085), StringTable.GetString(2107977063));
							// Every match in the tag gets the same new target.
							tag = linkRegex.Replace(tag, StringTable.GetString(2107977117) + link + StringTable.GetString(2107979013));
						}
						if (keepTag)
							text.Append("<" + tag + ">");
						// The text before each tag is flushed when the tag closes, whether or not
						// the tag itself is kept.
						sw.Write(text.ToString());
						text.Length = 0;
						tagText.Length = 0;
					} else if (insideHTMLTag) {
						tagText.Append((char)charInt);
					} else {
						text.Append((char)charInt);
					}
				}
			} catch (System.Exception) {
				System.Console.Beep();
				ok = false;
			} finally {
				if (sr != null)
					sr.Close();
				if (fsRead != null)
					fsRead.Close();
				if (sw != null) {
					sw.Flush();
					sw.Close();
				}
				if (fsWrite != null)
					fsWrite.Close();
				if (ok && tempPath != string.Empty) {
					File.Delete(node.Name);
					File.Move(tempPath, node.Name);
				}
			}
		}
	}
	
	void ChangeCase_Click(object sender, EventArgs e)
	{
		// caseMode is read only when the dialog returns OK, and OK_Click sets it from the radio
		// buttons. If no button was checked, it keeps its default, Upper.
		MainForm dialog = new MainForm();
		DialogResult dialogResult = dialog.ShowDialog();
		if (dialogResult == DialogResult.OK) {
			if (dialog.caseMode == CaseMode.Upper) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes())
					node.Text = node.Text.ToUpper();
				if (!isModified_)
					setIsProjFileModified(true);
			} else if (dialog.caseMode == CaseMode.Lower) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes())
					node.Text = node.Text.ToLower();
				if (!isModified_)
					setIsProjFileModified(true);
			} else if (dialog.caseMode == CaseMode.Words) {
				// Words lower-cases the title and capitalises each space-separated word.
				// FirstLetter lower-cases it and capitalises only the first character.
				foreach (TreeNode node in treeView_main.GetSelectedNodes())
					node.Text = toTitleCase(node.Text, false);
				if (!isModified_)
					setIsProjFileModified(true);
			} else if (dialog.caseMode == CaseMode.FirstLetter) {
				foreach (TreeNode node in treeView_main.GetSelectedNodes())
					node.Text = toTitleCase(node.Text, true);
				if (!isModified_)
					setIsProjFileModified(true);
			}
		}
	}
	
	// capitalises the first letter, or the first letter of each word
	private string toTitleCase(string text, bool firstLetterOnly)
	{
		try {
			// An empty title is returned as it is. A null title throws inside the try, is
			// reported, and comes back as null.
			if (text.Length == 0)
				return string.Empty;
			if (firstLetterOnly) {
				text = text.ToLower();
				// For hELLO wORLD this gives Hello world.
				text = text.Substring(0, 1).ToUpper() + text.Substring(1, text.Length - 1);
			} else {
				// Empty entries are dropped, so runs of spaces collapse. hELLO   wORLD becomes the
				// words Hello and World joined by the fixed separator.
				string[] words = text.ToLower().Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
				text = string.Empty;
				for (int i = 0; i < words.Length; i++) {
					string word = words[i];
					text = text + (i == 0 ? string.Empty : StringTable.GetString(2107977071)) + word.Substring(0, 1).ToUpper() + word.Substring(1, word.Length - 1);
				}
			}
		} catch (System.Exception ex) {
			reportError(ex);
		}
		return text;
	}
	#endregion
	
	#region Index context menu
	void IndexContextMenu_Opening(object sender, System.ComponentModel.CancelEventArgs e)
	{
		// Rename needs exactly one selected index node; open and delete need at least one.
		int nCount = treeView_index.GetSelectedNodes().Count;
		renameIndexContextItem.Enabled = nCount == 1;
		bool check = nCount > 0;
		openIndexFileContextItem.Enabled = check;
		deleteIndexContextItem.Enabled = check;
	}
	
	void RenameIndexNode_Click(object sender, EventArgs e)
	{
		// The menu enables this item only when exactly one index node is selected.
		treeView_index.LastSelectedNode().BeginEdit();
	}
	
	void DeleteIndexNodes_Click(object sender, EventArgs e)
	{
		if (treeView_index.DeleteSelectedNodes() && !isModified_)
			setIsProjFileModified(true);
	}
	
	void OpenIndexFile_Click(object sender, EventArgs e)
	{
		TreeNode tn = treeView_index.LastSelectedNode();
		if (tn != null && tn.Name != string.Empty)
			Process.Start(StringTable.GetString(2107976089), StringTable.GetString(2107979013) + tn.Name + StringTable.GetString(2107976100));
	}
	
	void indexTree_AfterSelect(object sender, TreeViewEventArgs e)
	{
		ShowIndexNodeDetails();
	}
	
	/// <summary>
	/// Mirrors showNodeDetails for the index tree, without a preview.
	/// </summary>
	protected void ShowIndexNodeDetails()
	{
		TreeNode node = treeView_index.LastSelectedNode();
		if (node == null)
			return;
		indexTitle_TextBox.Text = node.Text;
		indexPath_TextBox.Text = node.Name;
	}
	
	void indexTree_AfterLabelEdit(object sender, NodeLabelEditEventArgs e)
	{
		if (e.Label != null) {
			indexTitle_TextBox.Text = e.Label;
			if (!isModified_)
				setIsProjFileModified(true);
		}
	}
	#endregion
	
	/// <summary>
	/// Shows the exception message in a warning box under a fixed caption.
	/// </summary>
	private void reportError(System.Exception ex)
	{
		MessageBox.Show(ex.Message, StringTable.GetString(2107972017),
		                MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
	}
}
