<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.spMainSplitter = New System.Windows.Forms.SplitContainer()
        Me.tblHotkeyBar = New vkb.MyTableLayoutPanel()
        Me.spKeyboard = New System.Windows.Forms.SplitContainer()
        Me.tblKeyboard = New vkb.MyTableLayoutPanel()
        Me.lvMostUsed = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuDictionary = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDictionaryAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDictionaryDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDictionaryMainList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDictionaryHistoryList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDictionaryVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDictionaryHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDictionaryAlignToLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDictionaryAlignToRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvAllWords = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblTypedLetters = New System.Windows.Forms.Label()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.mnuMainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMMTitleBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMHotkeyBarVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMAutoCompleteVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMMoreControlsVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMNumericKeyPadVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuKB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKBNewKeyboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKBOpenKeyboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKBEditKeyboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuKBLoadDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKBLoad3DGlass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKBLoadWin7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuKBGetMore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHKNewHotkeyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHKOpenHotkeyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHKEditHotkeyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHKLoadDefaultHotkeyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHKLoad3DGlassHotkeyBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMMOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMMDonate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMMMinimize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMMExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlFormTitleBar = New System.Windows.Forms.Panel()
        Me.btnOpacity = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnMoveToCorner = New System.Windows.Forms.Button()
        Me.picProgramIcon = New System.Windows.Forms.PictureBox()
        Me.btnMinimize = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlProgressBar = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.spMainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spMainSplitter.Panel1.SuspendLayout()
        Me.spMainSplitter.Panel2.SuspendLayout()
        Me.spMainSplitter.SuspendLayout()
        CType(Me.spKeyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spKeyboard.Panel1.SuspendLayout()
        Me.spKeyboard.Panel2.SuspendLayout()
        Me.spKeyboard.SuspendLayout()
        Me.mnuDictionary.SuspendLayout()
        Me.mnuMainMenu.SuspendLayout()
        Me.pnlFormTitleBar.SuspendLayout()
        CType(Me.picProgramIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spMainSplitter
        '
        Me.spMainSplitter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spMainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spMainSplitter.Location = New System.Drawing.Point(0, 102)
        Me.spMainSplitter.Name = "spMainSplitter"
        Me.spMainSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spMainSplitter.Panel1
        '
        Me.spMainSplitter.Panel1.Controls.Add(Me.tblHotkeyBar)
        '
        'spMainSplitter.Panel2
        '
        Me.spMainSplitter.Panel2.Controls.Add(Me.spKeyboard)
        Me.spMainSplitter.Size = New System.Drawing.Size(956, 320)
        Me.spMainSplitter.SplitterDistance = 36
        Me.spMainSplitter.TabIndex = 118
        '
        'tblHotkeyBar
        '
        Me.tblHotkeyBar.ColumnCount = 2
        Me.tblHotkeyBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHotkeyBar.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHotkeyBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHotkeyBar.Location = New System.Drawing.Point(0, 0)
        Me.tblHotkeyBar.Name = "tblHotkeyBar"
        Me.tblHotkeyBar.RowCount = 2
        Me.tblHotkeyBar.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHotkeyBar.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHotkeyBar.Size = New System.Drawing.Size(956, 36)
        Me.tblHotkeyBar.TabIndex = 0
        '
        'spKeyboard
        '
        Me.spKeyboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spKeyboard.Location = New System.Drawing.Point(0, 0)
        Me.spKeyboard.Name = "spKeyboard"
        '
        'spKeyboard.Panel1
        '
        Me.spKeyboard.Panel1.Controls.Add(Me.tblKeyboard)
        '
        'spKeyboard.Panel2
        '
        Me.spKeyboard.Panel2.Controls.Add(Me.lvMostUsed)
        Me.spKeyboard.Panel2.Controls.Add(Me.lvAllWords)
        Me.spKeyboard.Panel2.Controls.Add(Me.lblTypedLetters)
        Me.spKeyboard.Size = New System.Drawing.Size(956, 280)
        Me.spKeyboard.SplitterDistance = 734
        Me.spKeyboard.TabIndex = 117
        '
        'tblKeyboard
        '
        Me.tblKeyboard.ColumnCount = 2
        Me.tblKeyboard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblKeyboard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblKeyboard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblKeyboard.Location = New System.Drawing.Point(0, 0)
        Me.tblKeyboard.Name = "tblKeyboard"
        Me.tblKeyboard.RowCount = 2
        Me.tblKeyboard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblKeyboard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblKeyboard.Size = New System.Drawing.Size(734, 280)
        Me.tblKeyboard.TabIndex = 117
        '
        'lvMostUsed
        '
        Me.lvMostUsed.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lvMostUsed.ContextMenuStrip = Me.mnuDictionary
        Me.lvMostUsed.FullRowSelect = True
        Me.lvMostUsed.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvMostUsed.HideSelection = False
        Me.lvMostUsed.Location = New System.Drawing.Point(16, 206)
        Me.lvMostUsed.MultiSelect = False
        Me.lvMostUsed.Name = "lvMostUsed"
        Me.lvMostUsed.Size = New System.Drawing.Size(133, 75)
        Me.lvMostUsed.TabIndex = 5
        Me.lvMostUsed.UseCompatibleStateImageBehavior = False
        Me.lvMostUsed.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 88
        '
        'mnuDictionary
        '
        Me.mnuDictionary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDictionaryAdd, Me.mnuDictionaryDelete, Me.ToolStripMenuItem5, Me.mnuDictionaryMainList, Me.mnuDictionaryHistoryList, Me.ToolStripMenuItem11, Me.mnuDictionaryVertical, Me.mnuDictionaryHorizontal, Me.ToolStripMenuItem9, Me.mnuDictionaryAlignToLeft, Me.mnuDictionaryAlignToRight})
        Me.mnuDictionary.Name = "mnuDictionary"
        Me.mnuDictionary.Size = New System.Drawing.Size(99, 198)
        '
        'mnuDictionaryAdd
        '
        Me.mnuDictionaryAdd.Name = "mnuDictionaryAdd"
        Me.mnuDictionaryAdd.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryAdd.Text = "2651"
        '
        'mnuDictionaryDelete
        '
        Me.mnuDictionaryDelete.Name = "mnuDictionaryDelete"
        Me.mnuDictionaryDelete.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryDelete.Text = "2652"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(95, 6)
        '
        'mnuDictionaryMainList
        '
        Me.mnuDictionaryMainList.Name = "mnuDictionaryMainList"
        Me.mnuDictionaryMainList.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryMainList.Text = "2653"
        '
        'mnuDictionaryHistoryList
        '
        Me.mnuDictionaryHistoryList.Name = "mnuDictionaryHistoryList"
        Me.mnuDictionaryHistoryList.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryHistoryList.Text = "2654"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(95, 6)
        '
        'mnuDictionaryVertical
        '
        Me.mnuDictionaryVertical.Name = "mnuDictionaryVertical"
        Me.mnuDictionaryVertical.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryVertical.Text = "2655"
        '
        'mnuDictionaryHorizontal
        '
        Me.mnuDictionaryHorizontal.Name = "mnuDictionaryHorizontal"
        Me.mnuDictionaryHorizontal.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryHorizontal.Text = "2656"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(95, 6)
        '
        'mnuDictionaryAlignToLeft
        '
        Me.mnuDictionaryAlignToLeft.Name = "mnuDictionaryAlignToLeft"
        Me.mnuDictionaryAlignToLeft.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryAlignToLeft.Text = "2657"
        '
        'mnuDictionaryAlignToRight
        '
        Me.mnuDictionaryAlignToRight.Name = "mnuDictionaryAlignToRight"
        Me.mnuDictionaryAlignToRight.Size = New System.Drawing.Size(98, 22)
        Me.mnuDictionaryAlignToRight.Text = "2658"
        '
        'lvAllWords
        '
        Me.lvAllWords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvAllWords.ContextMenuStrip = Me.mnuDictionary
        Me.lvAllWords.FullRowSelect = True
        Me.lvAllWords.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvAllWords.HideSelection = False
        Me.lvAllWords.Location = New System.Drawing.Point(16, 125)
        Me.lvAllWords.MultiSelect = False
        Me.lvAllWords.Name = "lvAllWords"
        Me.lvAllWords.Size = New System.Drawing.Size(133, 75)
        Me.lvAllWords.TabIndex = 4
        Me.lvAllWords.UseCompatibleStateImageBehavior = False
        Me.lvAllWords.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 100
        '
        'lblTypedLetters
        '
        Me.lblTypedLetters.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblTypedLetters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTypedLetters.Location = New System.Drawing.Point(37, 42)
        Me.lblTypedLetters.Name = "lblTypedLetters"
        Me.lblTypedLetters.Size = New System.Drawing.Size(90, 27)
        Me.lblTypedLetters.TabIndex = 3
        Me.lblTypedLetters.Text = "lblTypedLetters"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMMTitleBarVisible, Me.mnuMMHotkeyBarVisible, Me.mnuMMAutoCompleteVisible, Me.mnuMMMoreControlsVisible, Me.mnuMMNumericKeyPadVisible, Me.ToolStripMenuItem1, Me.mnuKB, Me.mnuHK, Me.ToolStripMenuItem2, Me.mnuMMOptions, Me.ToolStripMenuItem4, Me.mnuMMDonate, Me.mnuMMCheckForUpdates, Me.mnuMMAbout, Me.ToolStripMenuItem3, Me.mnuMMMinimize, Me.mnuMMExit})
        Me.mnuMainMenu.Name = "ContextMenuStrip1"
        Me.mnuMainMenu.Size = New System.Drawing.Size(153, 336)
        '
        'mnuMMTitleBarVisible
        '
        Me.mnuMMTitleBarVisible.Name = "mnuMMTitleBarVisible"
        Me.mnuMMTitleBarVisible.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMTitleBarVisible.Text = "2010"
        '
        'mnuMMHotkeyBarVisible
        '
        Me.mnuMMHotkeyBarVisible.Name = "mnuMMHotkeyBarVisible"
        Me.mnuMMHotkeyBarVisible.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMHotkeyBarVisible.Text = "2001"
        '
        'mnuMMAutoCompleteVisible
        '
        Me.mnuMMAutoCompleteVisible.Name = "mnuMMAutoCompleteVisible"
        Me.mnuMMAutoCompleteVisible.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMAutoCompleteVisible.Text = "2003"
        '
        'mnuMMMoreControlsVisible
        '
        Me.mnuMMMoreControlsVisible.Name = "mnuMMMoreControlsVisible"
        Me.mnuMMMoreControlsVisible.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMMoreControlsVisible.Text = "2004"
        '
        'mnuMMNumericKeyPadVisible
        '
        Me.mnuMMNumericKeyPadVisible.Name = "mnuMMNumericKeyPadVisible"
        Me.mnuMMNumericKeyPadVisible.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMNumericKeyPadVisible.Text = "2002"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuKB
        '
        Me.mnuKB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKBNewKeyboard, Me.mnuKBOpenKeyboard, Me.mnuKBEditKeyboard, Me.ToolStripMenuItem12, Me.mnuKBLoadDefault, Me.mnuKBLoad3DGlass, Me.mnuKBLoadWin7, Me.ToolStripMenuItem13, Me.mnuKBGetMore})
        Me.mnuKB.Name = "mnuKB"
        Me.mnuKB.Size = New System.Drawing.Size(152, 22)
        Me.mnuKB.Text = "2031"
        '
        'mnuKBNewKeyboard
        '
        Me.mnuKBNewKeyboard.Name = "mnuKBNewKeyboard"
        Me.mnuKBNewKeyboard.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBNewKeyboard.Text = "2032"
        '
        'mnuKBOpenKeyboard
        '
        Me.mnuKBOpenKeyboard.Name = "mnuKBOpenKeyboard"
        Me.mnuKBOpenKeyboard.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBOpenKeyboard.Text = "2033"
        '
        'mnuKBEditKeyboard
        '
        Me.mnuKBEditKeyboard.Name = "mnuKBEditKeyboard"
        Me.mnuKBEditKeyboard.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBEditKeyboard.Text = "2034"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(95, 6)
        '
        'mnuKBLoadDefault
        '
        Me.mnuKBLoadDefault.Name = "mnuKBLoadDefault"
        Me.mnuKBLoadDefault.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBLoadDefault.Text = "2035"
        '
        'mnuKBLoad3DGlass
        '
        Me.mnuKBLoad3DGlass.Name = "mnuKBLoad3DGlass"
        Me.mnuKBLoad3DGlass.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBLoad3DGlass.Text = "2036"
        '
        'mnuKBLoadWin7
        '
        Me.mnuKBLoadWin7.Name = "mnuKBLoadWin7"
        Me.mnuKBLoadWin7.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBLoadWin7.Text = "2037"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(95, 6)
        '
        'mnuKBGetMore
        '
        Me.mnuKBGetMore.Name = "mnuKBGetMore"
        Me.mnuKBGetMore.Size = New System.Drawing.Size(98, 22)
        Me.mnuKBGetMore.Text = "2038"
        '
        'mnuHK
        '
        Me.mnuHK.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHKNewHotkeyBar, Me.mnuHKOpenHotkeyBar, Me.mnuHKEditHotkeyBar, Me.ToolStripMenuItem14, Me.mnuHKLoadDefaultHotkeyBar, Me.mnuHKLoad3DGlassHotkeyBar})
        Me.mnuHK.Name = "mnuHK"
        Me.mnuHK.Size = New System.Drawing.Size(152, 22)
        Me.mnuHK.Text = "2041"
        '
        'mnuHKNewHotkeyBar
        '
        Me.mnuHKNewHotkeyBar.Name = "mnuHKNewHotkeyBar"
        Me.mnuHKNewHotkeyBar.Size = New System.Drawing.Size(98, 22)
        Me.mnuHKNewHotkeyBar.Text = "2032"
        '
        'mnuHKOpenHotkeyBar
        '
        Me.mnuHKOpenHotkeyBar.Name = "mnuHKOpenHotkeyBar"
        Me.mnuHKOpenHotkeyBar.Size = New System.Drawing.Size(98, 22)
        Me.mnuHKOpenHotkeyBar.Text = "2033"
        '
        'mnuHKEditHotkeyBar
        '
        Me.mnuHKEditHotkeyBar.Name = "mnuHKEditHotkeyBar"
        Me.mnuHKEditHotkeyBar.Size = New System.Drawing.Size(98, 22)
        Me.mnuHKEditHotkeyBar.Text = "2034"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(95, 6)
        '
        'mnuHKLoadDefaultHotkeyBar
        '
        Me.mnuHKLoadDefaultHotkeyBar.Name = "mnuHKLoadDefaultHotkeyBar"
        Me.mnuHKLoadDefaultHotkeyBar.Size = New System.Drawing.Size(98, 22)
        Me.mnuHKLoadDefaultHotkeyBar.Text = "2035"
        '
        'mnuHKLoad3DGlassHotkeyBar
        '
        Me.mnuHKLoad3DGlassHotkeyBar.Name = "mnuHKLoad3DGlassHotkeyBar"
        Me.mnuHKLoad3DGlassHotkeyBar.Size = New System.Drawing.Size(98, 22)
        Me.mnuHKLoad3DGlassHotkeyBar.Text = "2036"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuMMOptions
        '
        Me.mnuMMOptions.Name = "mnuMMOptions"
        Me.mnuMMOptions.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMOptions.Text = "2005"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(149, 6)
        '
        'mnuMMDonate
        '
        Me.mnuMMDonate.BackColor = System.Drawing.SystemColors.Control
        Me.mnuMMDonate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMMDonate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuMMDonate.Image = My.Resources.picPayPal
        Me.mnuMMDonate.Name = "mnuMMDonate"
        Me.mnuMMDonate.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMDonate.Text = "2011"
        '
        'mnuMMCheckForUpdates
        '
        Me.mnuMMCheckForUpdates.Name = "mnuMMCheckForUpdates"
        Me.mnuMMCheckForUpdates.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMCheckForUpdates.Text = "2006"
        '
        'mnuMMAbout
        '
        Me.mnuMMAbout.Name = "mnuMMAbout"
        Me.mnuMMAbout.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMAbout.Text = "2007"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(149, 6)
        '
        'mnuMMMinimize
        '
        Me.mnuMMMinimize.Name = "mnuMMMinimize"
        Me.mnuMMMinimize.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMMinimize.Text = "2009"
        '
        'mnuMMExit
        '
        Me.mnuMMExit.Name = "mnuMMExit"
        Me.mnuMMExit.Size = New System.Drawing.Size(152, 22)
        Me.mnuMMExit.Text = "2008"
        '
        'pnlFormTitleBar
        '
        Me.pnlFormTitleBar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.pnlFormTitleBar.Controls.Add(Me.btnOpacity)
        Me.pnlFormTitleBar.Controls.Add(Me.btnSettings)
        Me.pnlFormTitleBar.Controls.Add(Me.btnMoveToCorner)
        Me.pnlFormTitleBar.Controls.Add(Me.picProgramIcon)
        Me.pnlFormTitleBar.Controls.Add(Me.btnMinimize)
        Me.pnlFormTitleBar.Controls.Add(Me.btnClose)
        Me.pnlFormTitleBar.Controls.Add(Me.lblTitle)
        Me.pnlFormTitleBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFormTitleBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormTitleBar.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFormTitleBar.Name = "pnlFormTitleBar"
        Me.pnlFormTitleBar.Size = New System.Drawing.Size(956, 48)
        Me.pnlFormTitleBar.TabIndex = 120
        '
        'btnOpacity
        '
        Me.btnOpacity.Location = New System.Drawing.Point(621, 13)
        Me.btnOpacity.Name = "btnOpacity"
        Me.btnOpacity.Size = New System.Drawing.Size(32, 21)
        Me.btnOpacity.TabIndex = 153
        Me.btnOpacity.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(771, 21)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(20, 15)
        Me.btnSettings.TabIndex = 150
        Me.btnSettings.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnSettings, "Options")
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'btnMoveToCorner
        '
        Me.btnMoveToCorner.Location = New System.Drawing.Point(659, 15)
        Me.btnMoveToCorner.Name = "btnMoveToCorner"
        Me.btnMoveToCorner.Size = New System.Drawing.Size(32, 21)
        Me.btnMoveToCorner.TabIndex = 152
        Me.btnMoveToCorner.UseVisualStyleBackColor = True
        '
        'picProgramIcon
        '
        Me.picProgramIcon.Location = New System.Drawing.Point(250, 6)
        Me.picProgramIcon.Name = "picProgramIcon"
        Me.picProgramIcon.Size = New System.Drawing.Size(34, 10)
        Me.picProgramIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picProgramIcon.TabIndex = 4
        Me.picProgramIcon.TabStop = False
        '
        'btnMinimize
        '
        Me.btnMinimize.Location = New System.Drawing.Point(794, 21)
        Me.btnMinimize.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(20, 15)
        Me.btnMinimize.TabIndex = 1
        Me.btnMinimize.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnMinimize, "Minimize")
        Me.btnMinimize.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(814, 21)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 15)
        Me.btnClose.TabIndex = 0
        Me.btnClose.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(3, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(37, 13)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "lblTitle"
        '
        'pnlProgressBar
        '
        Me.pnlProgressBar.BackColor = System.Drawing.Color.Red
        Me.pnlProgressBar.Location = New System.Drawing.Point(21, 21)
        Me.pnlProgressBar.Name = "pnlProgressBar"
        Me.pnlProgressBar.Size = New System.Drawing.Size(64, 10)
        Me.pnlProgressBar.TabIndex = 121
        Me.pnlProgressBar.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(22, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 15)
        Me.Button1.TabIndex = 151
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(956, 422)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlProgressBar)
        Me.Controls.Add(Me.pnlFormTitleBar)
        Me.Controls.Add(Me.spMainSplitter)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(150, 150)
        Me.Name = "frmMain"
        Me.spMainSplitter.Panel1.ResumeLayout(False)
        Me.spMainSplitter.Panel2.ResumeLayout(False)
        CType(Me.spMainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spMainSplitter.ResumeLayout(False)
        Me.spKeyboard.Panel1.ResumeLayout(False)
        Me.spKeyboard.Panel2.ResumeLayout(False)
        CType(Me.spKeyboard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spKeyboard.ResumeLayout(False)
        Me.mnuDictionary.ResumeLayout(False)
        Me.mnuMainMenu.ResumeLayout(False)
        Me.pnlFormTitleBar.ResumeLayout(False)
        Me.pnlFormTitleBar.PerformLayout()
        CType(Me.picProgramIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuMainMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMMOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMMExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMMCheckForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMMAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents mnuMMHotkeyBarVisible As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuMMNumericKeyPadVisible As ToolStripMenuItem
    Friend WithEvents mnuMMMoreControlsVisible As ToolStripMenuItem
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents pnlFormTitleBar As Panel
    Friend WithEvents btnMinimize As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lblTitle As Label
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents pnlProgressBar As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents btnMoveToCorner As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnOpacity As Button
    Friend WithEvents picProgramIcon As PictureBox
    Friend WithEvents spKeyboard As SplitContainer
    Friend WithEvents mnuMMAutoCompleteVisible As ToolStripMenuItem
    Friend WithEvents lblTypedLetters As Label
    Friend WithEvents mnuDictionary As ContextMenuStrip
    Friend WithEvents mnuDictionaryAdd As ToolStripMenuItem
    Friend WithEvents mnuDictionaryDelete As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents mnuDictionaryVertical As ToolStripMenuItem
    Friend WithEvents mnuDictionaryHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDictionaryAlignToRight As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripSeparator
    Friend WithEvents mnuDictionaryAlignToLeft As ToolStripMenuItem
    Friend WithEvents mnuDictionaryMainList As ToolStripMenuItem
    Friend WithEvents mnuDictionaryHistoryList As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripSeparator
    Friend WithEvents mnuMMMinimize As ToolStripMenuItem
    Friend WithEvents tblKeyboard As vkb.MyTableLayoutPanel
    Friend WithEvents mnuKB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKBOpenKeyboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKBEditKeyboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKBLoadDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKBLoad3DGlass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKBGetMore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spMainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents tblHotkeyBar As vkb.MyTableLayoutPanel
    Friend WithEvents mnuHK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHKOpenHotkeyBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHKEditHotkeyBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHKLoadDefaultHotkeyBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHKLoad3DGlassHotkeyBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKBNewKeyboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHKNewHotkeyBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvMostUsed As System.Windows.Forms.ListView
    Friend WithEvents lvAllWords As System.Windows.Forms.ListView
    Friend WithEvents mnuMMTitleBarVisible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKBLoadWin7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuMMDonate As System.Windows.Forms.ToolStripMenuItem

End Class
