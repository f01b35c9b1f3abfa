<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyboardEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKeyboardEditor))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.spMain = New System.Windows.Forms.SplitContainer()
        Me.spKeyboardWithTitle = New System.Windows.Forms.SplitContainer()
        Me.picProgramIcon = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.spKeyboard = New System.Windows.Forms.SplitContainer()
        Me.tblEditorTable = New vkb.MyTableLayoutPanel()
        Me.lvMostUsed = New System.Windows.Forms.ListView()
        Me.lvAllWords = New System.Windows.Forms.ListView()
        Me.lblTypedLetters = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PropertyGridKey = New System.Windows.Forms.PropertyGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PropertyGridKeyboard = New System.Windows.Forms.PropertyGrid()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tbNewButton = New System.Windows.Forms.ToolStripButton()
        Me.tbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbShowGrid = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAddKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSelectGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditGridSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.spMain.Panel1.SuspendLayout()
        Me.spMain.Panel2.SuspendLayout()
        Me.spMain.SuspendLayout()
        Me.spKeyboardWithTitle.Panel1.SuspendLayout()
        Me.spKeyboardWithTitle.Panel2.SuspendLayout()
        Me.spKeyboardWithTitle.SuspendLayout()
        CType(Me.picProgramIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.spKeyboard.Panel1.SuspendLayout()
        Me.spKeyboard.Panel2.SuspendLayout()
        Me.spKeyboard.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.spMain)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(920, 340)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(920, 365)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'spMain
        '
        Me.spMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spMain.Location = New System.Drawing.Point(0, 0)
        Me.spMain.Name = "spMain"
        '
        'spMain.Panel1
        '
        Me.spMain.Panel1.Controls.Add(Me.spKeyboardWithTitle)
        '
        'spMain.Panel2
        '
        Me.spMain.Panel2.Controls.Add(Me.TabControl1)
        Me.spMain.Size = New System.Drawing.Size(920, 340)
        Me.spMain.SplitterDistance = 751
        Me.spMain.TabIndex = 1
        '
        'spKeyboardWithTitle
        '
        Me.spKeyboardWithTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spKeyboardWithTitle.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spKeyboardWithTitle.IsSplitterFixed = True
        Me.spKeyboardWithTitle.Location = New System.Drawing.Point(0, 0)
        Me.spKeyboardWithTitle.Name = "spKeyboardWithTitle"
        Me.spKeyboardWithTitle.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spKeyboardWithTitle.Panel1
        '
        Me.spKeyboardWithTitle.Panel1.Controls.Add(Me.picProgramIcon)
        Me.spKeyboardWithTitle.Panel1.Controls.Add(Me.Label1)
        '
        'spKeyboardWithTitle.Panel2
        '
        Me.spKeyboardWithTitle.Panel2.Controls.Add(Me.SplitContainer2)
        Me.spKeyboardWithTitle.Size = New System.Drawing.Size(751, 340)
        Me.spKeyboardWithTitle.SplitterDistance = 78
        Me.spKeyboardWithTitle.TabIndex = 1
        '
        'picProgramIcon
        '
        Me.picProgramIcon.Location = New System.Drawing.Point(32, 28)
        Me.picProgramIcon.Name = "picProgramIcon"
        Me.picProgramIcon.Size = New System.Drawing.Size(34, 10)
        Me.picProgramIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picProgramIcon.TabIndex = 5
        Me.picProgramIcon.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(106, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.spKeyboard)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel2MinSize = 0
        Me.SplitContainer2.Size = New System.Drawing.Size(751, 258)
        Me.SplitContainer2.SplitterDistance = 193
        Me.SplitContainer2.TabIndex = 0
        '
        'spKeyboard
        '
        Me.spKeyboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spKeyboard.Location = New System.Drawing.Point(0, 0)
        Me.spKeyboard.Name = "spKeyboard"
        '
        'spKeyboard.Panel1
        '
        Me.spKeyboard.Panel1.Controls.Add(Me.tblEditorTable)
        '
        'spKeyboard.Panel2
        '
        Me.spKeyboard.Panel2.Controls.Add(Me.lvMostUsed)
        Me.spKeyboard.Panel2.Controls.Add(Me.lvAllWords)
        Me.spKeyboard.Panel2.Controls.Add(Me.lblTypedLetters)
        Me.spKeyboard.Panel2MinSize = 80
        Me.spKeyboard.Size = New System.Drawing.Size(751, 193)
        Me.spKeyboard.SplitterDistance = 566
        Me.spKeyboard.TabIndex = 1
        '
        'tblEditorTable
        '
        Me.tblEditorTable.ColumnCount = 2
        Me.tblEditorTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblEditorTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblEditorTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblEditorTable.Location = New System.Drawing.Point(0, 0)
        Me.tblEditorTable.Name = "tblEditorTable"
        Me.tblEditorTable.RowCount = 2
        Me.tblEditorTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblEditorTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblEditorTable.Size = New System.Drawing.Size(566, 193)
        Me.tblEditorTable.TabIndex = 0
        '
        'lvMostUsed
        '
        Me.lvMostUsed.FullRowSelect = True
        Me.lvMostUsed.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvMostUsed.Location = New System.Drawing.Point(13, 142)
        Me.lvMostUsed.MultiSelect = False
        Me.lvMostUsed.Name = "lvMostUsed"
        Me.lvMostUsed.Size = New System.Drawing.Size(133, 28)
        Me.lvMostUsed.TabIndex = 8
        Me.lvMostUsed.UseCompatibleStateImageBehavior = False
        Me.lvMostUsed.View = System.Windows.Forms.View.Details
        '
        'lvAllWords
        '
        Me.lvAllWords.FullRowSelect = True
        Me.lvAllWords.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvAllWords.Location = New System.Drawing.Point(13, 61)
        Me.lvAllWords.MultiSelect = False
        Me.lvAllWords.Name = "lvAllWords"
        Me.lvAllWords.Size = New System.Drawing.Size(133, 75)
        Me.lvAllWords.TabIndex = 7
        Me.lvAllWords.UseCompatibleStateImageBehavior = False
        Me.lvAllWords.View = System.Windows.Forms.View.Details
        '
        'lblTypedLetters
        '
        Me.lblTypedLetters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblTypedLetters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTypedLetters.Location = New System.Drawing.Point(13, 33)
        Me.lblTypedLetters.Name = "lblTypedLetters"
        Me.lblTypedLetters.Size = New System.Drawing.Size(90, 17)
        Me.lblTypedLetters.TabIndex = 6
        Me.lblTypedLetters.Text = "AaBbYyZ"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(165, 340)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PropertyGridKey)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(157, 314)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Keys"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PropertyGridKey
        '
        Me.PropertyGridKey.BackColor = System.Drawing.SystemColors.Control
        Me.PropertyGridKey.CommandsBackColor = System.Drawing.SystemColors.Control
        Me.PropertyGridKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridKey.HelpVisible = False
        Me.PropertyGridKey.LineColor = System.Drawing.SystemColors.ControlLight
        Me.PropertyGridKey.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGridKey.Name = "PropertyGridKey"
        Me.PropertyGridKey.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGridKey.Size = New System.Drawing.Size(151, 308)
        Me.PropertyGridKey.TabIndex = 0
        Me.PropertyGridKey.ToolbarVisible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PropertyGridKeyboard)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(157, 314)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Keyboard"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PropertyGridKeyboard
        '
        Me.PropertyGridKeyboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridKeyboard.HelpVisible = False
        Me.PropertyGridKeyboard.LineColor = System.Drawing.SystemColors.ControlLight
        Me.PropertyGridKeyboard.Location = New System.Drawing.Point(3, 3)
        Me.PropertyGridKeyboard.Name = "PropertyGridKeyboard"
        Me.PropertyGridKeyboard.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropertyGridKeyboard.Size = New System.Drawing.Size(151, 308)
        Me.PropertyGridKeyboard.TabIndex = 1
        Me.PropertyGridKeyboard.ToolbarVisible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator, Me.tbNewButton, Me.tbDelete, Me.ToolStripSeparator1, Me.tbSelectAll, Me.ToolStripSeparator2, Me.tbShowGrid})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(182, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'tbNewButton
        '
        Me.tbNewButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewButton.Image = CType(resources.GetObject("tbNewButton.Image"), System.Drawing.Image)
        Me.tbNewButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewButton.Name = "tbNewButton"
        Me.tbNewButton.Size = New System.Drawing.Size(23, 22)
        Me.tbNewButton.Text = "ToolStripButton1"
        Me.tbNewButton.ToolTipText = "Add New Key..."
        '
        'tbDelete
        '
        Me.tbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDelete.Image = Global.vkb.My.Resources.Resources.picDelete
        Me.tbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDelete.Name = "tbDelete"
        Me.tbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tbDelete.Text = "ToolStripButton2"
        Me.tbDelete.ToolTipText = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbSelectAll
        '
        Me.tbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAll.Image = Global.vkb.My.Resources.Resources.picSelectAll
        Me.tbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectAll.Name = "tbSelectAll"
        Me.tbSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAll.Text = "ToolStripButton1"
        Me.tbSelectAll.ToolTipText = "Select All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbShowGrid
        '
        Me.tbShowGrid.CheckOnClick = True
        Me.tbShowGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbShowGrid.Image = Global.vkb.My.Resources.Resources.picShowGrid
        Me.tbShowGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbShowGrid.Name = "tbShowGrid"
        Me.tbShowGrid.Size = New System.Drawing.Size(23, 22)
        Me.tbShowGrid.Text = "ToolStripButton1"
        Me.tbShowGrid.ToolTipText = "Grid Lines"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(920, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.OpenToolStripMenuItem.Text = "Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(152, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAddKey, Me.RepeatToolStripMenuItem, Me.ToolStripMenuItem3, Me.mnuEditDelete, Me.ToolStripMenuItem1, Me.mnuEditSelectAll, Me.mnuEditSelectGroup, Me.ToolStripMenuItem4, Me.mnuEditGridSize})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'mnuEditAddKey
        '
        Me.mnuEditAddKey.Name = "mnuEditAddKey"
        Me.mnuEditAddKey.Size = New System.Drawing.Size(164, 22)
        Me.mnuEditAddKey.Text = "Add Key..."
        '
        'RepeatToolStripMenuItem
        '
        Me.RepeatToolStripMenuItem.Name = "RepeatToolStripMenuItem"
        Me.RepeatToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RepeatToolStripMenuItem.Text = "Repeat"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 6)
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditClearBoard"
        Me.mnuEditDelete.ShortcutKeyDisplayString = "Del"
        Me.mnuEditDelete.Size = New System.Drawing.Size(164, 22)
        Me.mnuEditDelete.Text = "Delete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(164, 22)
        Me.mnuEditSelectAll.Text = "Select All"
        '
        'mnuEditSelectGroup
        '
        Me.mnuEditSelectGroup.Name = "mnuEditSelectGroup"
        Me.mnuEditSelectGroup.Size = New System.Drawing.Size(164, 22)
        Me.mnuEditSelectGroup.Text = "Select Group..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(161, 6)
        '
        'mnuEditGridSize
        '
        Me.mnuEditGridSize.Name = "mnuEditGridSize"
        Me.mnuEditGridSize.Size = New System.Drawing.Size(164, 22)
        Me.mnuEditGridSize.Text = "Grid Size..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GridLinesToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'GridLinesToolStripMenuItem
        '
        Me.GridLinesToolStripMenuItem.Name = "GridLinesToolStripMenuItem"
        Me.GridLinesToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.GridLinesToolStripMenuItem.Text = "Grid Lines"
        '
        'frmKeyboardEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 389)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmKeyboardEditor"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.spMain.Panel1.ResumeLayout(False)
        Me.spMain.Panel2.ResumeLayout(False)
        Me.spMain.ResumeLayout(False)
        Me.spKeyboardWithTitle.Panel1.ResumeLayout(False)
        Me.spKeyboardWithTitle.Panel1.PerformLayout()
        Me.spKeyboardWithTitle.Panel2.ResumeLayout(False)
        Me.spKeyboardWithTitle.ResumeLayout(False)
        CType(Me.picProgramIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.spKeyboard.Panel1.ResumeLayout(False)
        Me.spKeyboard.Panel2.ResumeLayout(False)
        Me.spKeyboard.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuEditAddKey As ToolStripMenuItem
    Friend WithEvents mnuEditDelete As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuEditSelectAll As ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tblEditorTable As MyTableLayoutPanel
    Friend WithEvents NewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tbNewButton As ToolStripButton
    Friend WithEvents tbDelete As ToolStripButton
    Friend WithEvents NewToolStripButton As ToolStripButton
    Friend WithEvents OpenToolStripButton As ToolStripButton
    Friend WithEvents SaveToolStripButton As ToolStripButton
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    Friend WithEvents ViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GridLinesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents spMain As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents PropertyGridKey As PropertyGrid
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents PropertyGridKeyboard As PropertyGrid
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbShowGrid As ToolStripButton
    Friend WithEvents tbSelectAll As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents RepeatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents spKeyboardWithTitle As SplitContainer
    Friend WithEvents picProgramIcon As PictureBox
    Friend WithEvents spKeyboard As SplitContainer
    Friend WithEvents lvMostUsed As ListView
    Friend WithEvents lvAllWords As ListView
    Friend WithEvents lblTypedLetters As Label
    Friend WithEvents mnuEditSelectGroup As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
    Friend WithEvents mnuEditGridSize As ToolStripMenuItem
End Class
