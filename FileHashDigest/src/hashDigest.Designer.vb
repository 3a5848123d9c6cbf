<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class hashDigest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(hashDigest))
        Me.lstFiles = New System.Windows.Forms.CheckedListBox()
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAllContext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearAllContext = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDirRoot = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSHA1 = New System.Windows.Forms.CheckBox()
        Me.chkMD5 = New System.Windows.Forms.CheckBox()
        Me.brwsSetRootFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFileNameFilter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFileSizeFilter = New System.Windows.Forms.TextBox()
        Me.chkIncludeSubs = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCalcHash = New System.Windows.Forms.Button()
        Me.cmdSaveResults = New System.Windows.Forms.Button()
        Me.imgList16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdStopProcessing = New System.Windows.Forms.Button()
        Me.lblSelectedCount = New System.Windows.Forms.Label()
        Me.lblFileCount = New System.Windows.Forms.Label()
        Me.dlgSaveCSV = New System.Windows.Forms.SaveFileDialog()
        Me.splitHorizontal = New System.Windows.Forms.SplitContainer()
        Me.splitVertical = New System.Windows.Forms.SplitContainer()
        Me.cmdBrowseFolder = New System.Windows.Forms.Button()
        Me.lbWaitFolder = New System.Windows.Forms.Label()
        Me.lstResults = New System.Windows.Forms.ListView()
        Me.headFilePath = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.headSize = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.headMD5 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.headSHA1 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbWaitList = New System.Windows.Forms.Label()
        Me.Clock = New System.Windows.Forms.Timer(Me.components)
        Me.tstripMain = New System.Windows.Forms.ToolStrip()
        Me.cmdTSelectFolder = New System.Windows.Forms.ToolStripButton()
        Me.cmdTStopLoad = New System.Windows.Forms.ToolStripButton()
        Me.cmdTRefresh = New System.Windows.Forms.ToolStripButton()
        Me.cmdTStopRefresh = New System.Windows.Forms.ToolStripButton()
        Me.cmdTCalculate = New System.Windows.Forms.ToolStripButton()
        Me.cmdTStopCalculate = New System.Windows.Forms.ToolStripButton()
        Me.mnuTSelectOption = New System.Windows.Forms.ToolStripComboBox()
        Me.cmdTSaveResults = New System.Windows.Forms.ToolStripButton()
        Me.mnuMain = New System.Windows.Forms.ToolStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStartOver = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGenMD5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGenSHA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.sbarStrip = New System.Windows.Forms.StatusStrip()
        Me.sbarProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.sbarStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarElapssedTimeLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarElapssedTimeValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarFileCountLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarFileCountValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarCurrentFile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarExMsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbarClock = New System.Windows.Forms.ToolStripStatusLabel()
        Me.mnuContext.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.splitHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitHorizontal.Panel1.SuspendLayout()
        Me.splitHorizontal.Panel2.SuspendLayout()
        Me.splitHorizontal.SuspendLayout()
        CType(Me.splitVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitVertical.Panel1.SuspendLayout()
        Me.splitVertical.Panel2.SuspendLayout()
        Me.splitVertical.SuspendLayout()
        Me.tstripMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.sbarStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFiles.CheckOnClick = True
        Me.lstFiles.ContextMenuStrip = Me.mnuContext
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.Location = New System.Drawing.Point(3, 51)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(794, 116)
        Me.lstFiles.TabIndex = 0
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAllContext, Me.mnuClearAllContext})
        Me.mnuContext.Name = "mnuContext"
        Me.mnuContext.Size = New System.Drawing.Size(123, 48)
        '
        'mnuSelectAllContext
        '
        Me.mnuSelectAllContext.Name = "mnuSelectAllContext"
        Me.mnuSelectAllContext.Size = New System.Drawing.Size(122, 22)
        Me.mnuSelectAllContext.Text = "Select All"
        '
        'mnuClearAllContext
        '
        Me.mnuClearAllContext.Name = "mnuClearAllContext"
        Me.mnuClearAllContext.Size = New System.Drawing.Size(122, 22)
        Me.mnuClearAllContext.Text = "Clear All"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "SELECT ROOT FOLDER:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDirRoot
        '
        Me.txtDirRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirRoot.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtDirRoot.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirRoot.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtDirRoot.Location = New System.Drawing.Point(6, 24)
        Me.txtDirRoot.Name = "txtDirRoot"
        Me.txtDirRoot.ReadOnly = True
        Me.txtDirRoot.Size = New System.Drawing.Size(749, 21)
        Me.txtDirRoot.TabIndex = 38
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkSHA1)
        Me.GroupBox1.Controls.Add(Me.chkMD5)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 79)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HASH DIGESTS"
        '
        'chkSHA1
        '
        Me.chkSHA1.AutoSize = True
        Me.chkSHA1.Checked = True
        Me.chkSHA1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSHA1.ForeColor = System.Drawing.Color.Navy
        Me.chkSHA1.Location = New System.Drawing.Point(21, 48)
        Me.chkSHA1.Name = "chkSHA1"
        Me.chkSHA1.Size = New System.Drawing.Size(149, 17)
        Me.chkSHA1.TabIndex = 1
        Me.chkSHA1.Text = "GENERATE SHA1 HASH"
        Me.ToolTip1.SetToolTip(Me.chkSHA1, "Select the hash type that will be generated." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you select both has" & _
        "h types the operation will take twice as long.")
        Me.chkSHA1.UseVisualStyleBackColor = True
        '
        'chkMD5
        '
        Me.chkMD5.AutoSize = True
        Me.chkMD5.Checked = True
        Me.chkMD5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMD5.ForeColor = System.Drawing.Color.Navy
        Me.chkMD5.Location = New System.Drawing.Point(21, 20)
        Me.chkMD5.Name = "chkMD5"
        Me.chkMD5.Size = New System.Drawing.Size(144, 17)
        Me.chkMD5.TabIndex = 0
        Me.chkMD5.Text = "GENERATE MD5 HASH"
        Me.ToolTip1.SetToolTip(Me.chkMD5, "Select the hash type that will be generated." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you select both has" & _
        "h types the operation will take twice as long.")
        Me.chkMD5.UseVisualStyleBackColor = True
        '
        'brwsSetRootFolder
        '
        Me.brwsSetRootFolder.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label4.Location = New System.Drawing.Point(3, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 14)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "FILE NAME FILTER:"
        '
        'txtFileNameFilter
        '
        Me.txtFileNameFilter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileNameFilter.Location = New System.Drawing.Point(133, 115)
        Me.txtFileNameFilter.Name = "txtFileNameFilter"
        Me.txtFileNameFilter.Size = New System.Drawing.Size(66, 21)
        Me.txtFileNameFilter.TabIndex = 43
        Me.txtFileNameFilter.Text = "*.*"
        Me.txtFileNameFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label2.Location = New System.Drawing.Point(3, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "FILE SIZE FILTER:"
        '
        'txtFileSizeFilter
        '
        Me.txtFileSizeFilter.Location = New System.Drawing.Point(120, 88)
        Me.txtFileSizeFilter.Name = "txtFileSizeFilter"
        Me.txtFileSizeFilter.Size = New System.Drawing.Size(82, 21)
        Me.txtFileSizeFilter.TabIndex = 45
        Me.txtFileSizeFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFileSizeFilter, resources.GetString("txtFileSizeFilter.ToolTip"))
        '
        'chkIncludeSubs
        '
        Me.chkIncludeSubs.AutoSize = True
        Me.chkIncludeSubs.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeSubs.Checked = True
        Me.chkIncludeSubs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeSubs.ForeColor = System.Drawing.Color.Navy
        Me.chkIncludeSubs.Location = New System.Drawing.Point(156, 7)
        Me.chkIncludeSubs.Name = "chkIncludeSubs"
        Me.chkIncludeSubs.Size = New System.Drawing.Size(164, 17)
        Me.chkIncludeSubs.TabIndex = 47
        Me.chkIncludeSubs.Text = "INCLUDE SUB-FOLDERS"
        Me.chkIncludeSubs.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 30000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'cmdCalcHash
        '
        Me.cmdCalcHash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCalcHash.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalcHash.ForeColor = System.Drawing.Color.ForestGreen
        Me.cmdCalcHash.Location = New System.Drawing.Point(114, 190)
        Me.cmdCalcHash.Name = "cmdCalcHash"
        Me.cmdCalcHash.Size = New System.Drawing.Size(137, 28)
        Me.cmdCalcHash.TabIndex = 49
        Me.cmdCalcHash.Text = "CALCULATE HASH"
        Me.cmdCalcHash.UseVisualStyleBackColor = True
        '
        'cmdSaveResults
        '
        Me.cmdSaveResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveResults.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveResults.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveResults.Location = New System.Drawing.Point(185, 190)
        Me.cmdSaveResults.Name = "cmdSaveResults"
        Me.cmdSaveResults.Size = New System.Drawing.Size(104, 28)
        Me.cmdSaveResults.TabIndex = 50
        Me.cmdSaveResults.Text = "SAVE RESULTS"
        Me.cmdSaveResults.UseVisualStyleBackColor = True
        '
        'imgList16x16
        '
        Me.imgList16x16.ImageStream = CType(resources.GetObject("imgList16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList16x16.Images.SetKeyName(0, "Refresh.png")
        '
        'cmdStopProcessing
        '
        Me.cmdStopProcessing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStopProcessing.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopProcessing.ForeColor = System.Drawing.Color.Red
        Me.cmdStopProcessing.Location = New System.Drawing.Point(105, 239)
        Me.cmdStopProcessing.Name = "cmdStopProcessing"
        Me.cmdStopProcessing.Size = New System.Drawing.Size(137, 26)
        Me.cmdStopProcessing.TabIndex = 54
        Me.cmdStopProcessing.Text = "STOP PROCESSING"
        Me.cmdStopProcessing.UseVisualStyleBackColor = True
        '
        'lblSelectedCount
        '
        Me.lblSelectedCount.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedCount.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedCount.ForeColor = System.Drawing.Color.PaleTurquoise
        Me.lblSelectedCount.Location = New System.Drawing.Point(3, 160)
        Me.lblSelectedCount.Name = "lblSelectedCount"
        Me.lblSelectedCount.Size = New System.Drawing.Size(196, 17)
        Me.lblSelectedCount.TabIndex = 201
        Me.lblSelectedCount.Text = "SELECTED FILE COUNT:"
        '
        'lblFileCount
        '
        Me.lblFileCount.BackColor = System.Drawing.Color.Transparent
        Me.lblFileCount.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCount.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblFileCount.Location = New System.Drawing.Point(3, 142)
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.Size = New System.Drawing.Size(140, 16)
        Me.lblFileCount.TabIndex = 202
        Me.lblFileCount.Text = "FILE COUNT:"
        '
        'dlgSaveCSV
        '
        Me.dlgSaveCSV.Filter = "CSV Files|*.csv|Text Files|*.txt|All Files|*.*"
        Me.dlgSaveCSV.OverwritePrompt = False
        '
        'splitHorizontal
        '
        Me.splitHorizontal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitHorizontal.Location = New System.Drawing.Point(0, 79)
        Me.splitHorizontal.Name = "splitHorizontal"
        Me.splitHorizontal.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitHorizontal.Panel1
        '
        Me.splitHorizontal.Panel1.Controls.Add(Me.splitVertical)
        '
        'splitHorizontal.Panel2
        '
        Me.splitHorizontal.Panel2.BackgroundImage = My.Resources.Resources.Gradient_2_Grey
        Me.splitHorizontal.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.splitHorizontal.Panel2.Controls.Add(Me.lstResults)
        Me.splitHorizontal.Panel2.Controls.Add(Me.lbWaitList)
        Me.splitHorizontal.Size = New System.Drawing.Size(1037, 453)
        Me.splitHorizontal.SplitterDistance = 184
        Me.splitHorizontal.SplitterWidth = 1
        Me.splitHorizontal.TabIndex = 205
        '
        'splitVertical
        '
        Me.splitVertical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitVertical.Location = New System.Drawing.Point(0, 0)
        Me.splitVertical.Name = "splitVertical"
        '
        'splitVertical.Panel1
        '
        Me.splitVertical.Panel1.BackgroundImage = My.Resources.Resources.Gradient_2_Grey
        Me.splitVertical.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.splitVertical.Panel1.Controls.Add(Me.Label1)
        Me.splitVertical.Panel1.Controls.Add(Me.cmdBrowseFolder)
        Me.splitVertical.Panel1.Controls.Add(Me.txtDirRoot)
        Me.splitVertical.Panel1.Controls.Add(Me.chkIncludeSubs)
        Me.splitVertical.Panel1.Controls.Add(Me.lstFiles)
        Me.splitVertical.Panel1.Controls.Add(Me.lbWaitFolder)
        '
        'splitVertical.Panel2
        '
        Me.splitVertical.Panel2.BackgroundImage = My.Resources.Resources.Gradient_2_Grey
        Me.splitVertical.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.splitVertical.Panel2.Controls.Add(Me.lblFileCount)
        Me.splitVertical.Panel2.Controls.Add(Me.lblSelectedCount)
        Me.splitVertical.Panel2.Controls.Add(Me.cmdSaveResults)
        Me.splitVertical.Panel2.Controls.Add(Me.cmdCalcHash)
        Me.splitVertical.Panel2.Controls.Add(Me.GroupBox1)
        Me.splitVertical.Panel2.Controls.Add(Me.Label4)
        Me.splitVertical.Panel2.Controls.Add(Me.txtFileNameFilter)
        Me.splitVertical.Panel2.Controls.Add(Me.txtFileSizeFilter)
        Me.splitVertical.Panel2.Controls.Add(Me.Label2)
        Me.splitVertical.Panel2.Controls.Add(Me.cmdStopProcessing)
        Me.splitVertical.Panel2MinSize = 210
        Me.splitVertical.Size = New System.Drawing.Size(1037, 184)
        Me.splitVertical.SplitterDistance = 800
        Me.splitVertical.SplitterWidth = 1
        Me.splitVertical.TabIndex = 0
        '
        'cmdBrowseFolder
        '
        Me.cmdBrowseFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseFolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFolder.Image = My.Resources.Resources.SortDescend
        Me.cmdBrowseFolder.Location = New System.Drawing.Point(754, 23)
        Me.cmdBrowseFolder.Name = "cmdBrowseFolder"
        Me.cmdBrowseFolder.Size = New System.Drawing.Size(43, 24)
        Me.cmdBrowseFolder.TabIndex = 39
        Me.cmdBrowseFolder.Text = ". . ."
        Me.cmdBrowseFolder.UseVisualStyleBackColor = True
        '
        'lbWaitFolder
        '
        Me.lbWaitFolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbWaitFolder.BackColor = System.Drawing.Color.Transparent
        Me.lbWaitFolder.Font = New System.Drawing.Font("Segoe Script", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWaitFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lbWaitFolder.Location = New System.Drawing.Point(3, 51)
        Me.lbWaitFolder.Name = "lbWaitFolder"
        Me.lbWaitFolder.Size = New System.Drawing.Size(794, 130)
        Me.lbWaitFolder.TabIndex = 41
        Me.lbWaitFolder.Text = "SCANNING FILE FOLDERS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PLEASE WAIT"
        Me.lbWaitFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbWaitFolder.Visible = False
        '
        'lstResults
        '
        Me.lstResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.headFilePath, Me.headSize, Me.headMD5, Me.headSHA1})
        Me.lstResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstResults.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResults.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lstResults.FullRowSelect = True
        Me.lstResults.HideSelection = False
        Me.lstResults.Location = New System.Drawing.Point(0, 0)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.OwnerDraw = True
        Me.lstResults.Size = New System.Drawing.Size(1037, 268)
        Me.lstResults.TabIndex = 41
        Me.lstResults.UseCompatibleStateImageBehavior = False
        Me.lstResults.View = System.Windows.Forms.View.Details
        '
        'headFilePath
        '
        Me.headFilePath.Text = "FILE PATH"
        Me.headFilePath.Width = 300
        '
        'headSize
        '
        Me.headSize.Text = "SIZE"
        Me.headSize.Width = 100
        '
        'headMD5
        '
        Me.headMD5.Text = "MD5"
        Me.headMD5.Width = 300
        '
        'headSHA1
        '
        Me.headSHA1.Text = "SHA1"
        Me.headSHA1.Width = 432
        '
        'lbWaitList
        '
        Me.lbWaitList.BackColor = System.Drawing.Color.Transparent
        Me.lbWaitList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbWaitList.Font = New System.Drawing.Font("Segoe Script", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWaitList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.lbWaitList.Location = New System.Drawing.Point(0, 0)
        Me.lbWaitList.Name = "lbWaitList"
        Me.lbWaitList.Size = New System.Drawing.Size(1037, 268)
        Me.lbWaitList.TabIndex = 42
        Me.lbWaitList.Text = "PROCESSING SELECTED FILES " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PLEASE WAIT"
        Me.lbWaitList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbWaitList.Visible = False
        '
        'Clock
        '
        Me.Clock.Enabled = True
        Me.Clock.Interval = 200
        '
        'tstripMain
        '
        Me.tstripMain.BackColor = System.Drawing.Color.Black
        Me.tstripMain.BackgroundImage = My.Resources.Resources.Gradient_1_Grey
        Me.tstripMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tstripMain.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tstripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstripMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdTSelectFolder, Me.cmdTStopLoad, Me.cmdTRefresh, Me.cmdTStopRefresh, Me.cmdTCalculate, Me.cmdTStopCalculate, Me.mnuTSelectOption, Me.cmdTSaveResults})
        Me.tstripMain.Location = New System.Drawing.Point(0, 25)
        Me.tstripMain.Name = "tstripMain"
        Me.tstripMain.Padding = New System.Windows.Forms.Padding(0)
        Me.tstripMain.Size = New System.Drawing.Size(1037, 54)
        Me.tstripMain.TabIndex = 204
        Me.tstripMain.Text = "ToolStrip1"
        '
        'cmdTSelectFolder
        '
        Me.cmdTSelectFolder.ForeColor = System.Drawing.Color.Black
        Me.cmdTSelectFolder.Image = My.Resources.Resources.Import
        Me.cmdTSelectFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTSelectFolder.Name = "cmdTSelectFolder"
        Me.cmdTSelectFolder.Size = New System.Drawing.Size(70, 51)
        Me.cmdTSelectFolder.Text = "Select Root"
        Me.cmdTSelectFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTSelectFolder.ToolTipText = "Select Root Folder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Select a folder containing files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be processed."
        '
        'cmdTStopLoad
        '
        Me.cmdTStopLoad.Image = My.Resources.Resources._Stop
        Me.cmdTStopLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTStopLoad.Name = "cmdTStopLoad"
        Me.cmdTStopLoad.Size = New System.Drawing.Size(58, 51)
        Me.cmdTStopLoad.Text = "   STOP   "
        Me.cmdTStopLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTStopLoad.ToolTipText = "STOP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cancel Folder Scanning."
        Me.cmdTStopLoad.Visible = False
        '
        'cmdTRefresh
        '
        Me.cmdTRefresh.ForeColor = System.Drawing.Color.Black
        Me.cmdTRefresh.Image = My.Resources.Resources.Refresh1
        Me.cmdTRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTRefresh.Name = "cmdTRefresh"
        Me.cmdTRefresh.Size = New System.Drawing.Size(71, 51)
        Me.cmdTRefresh.Text = "Refresh List"
        Me.cmdTRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTRefresh.ToolTipText = "Refresh List" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reload the fil" & _
        "e list using current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "folder location and selected options" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(File Si" & _
        "ze Filter; File Name Filter)."
        '
        'cmdTStopRefresh
        '
        Me.cmdTStopRefresh.Image = My.Resources.Resources._Stop
        Me.cmdTStopRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTStopRefresh.Name = "cmdTStopRefresh"
        Me.cmdTStopRefresh.Size = New System.Drawing.Size(40, 51)
        Me.cmdTStopRefresh.Text = "STOP"
        Me.cmdTStopRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTStopRefresh.ToolTipText = "STOP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cancel Refresh List."
        Me.cmdTStopRefresh.Visible = False
        '
        'cmdTCalculate
        '
        Me.cmdTCalculate.ForeColor = System.Drawing.Color.Black
        Me.cmdTCalculate.Image = My.Resources.Resources.CalcHash
        Me.cmdTCalculate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTCalculate.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.cmdTCalculate.Name = "cmdTCalculate"
        Me.cmdTCalculate.Size = New System.Drawing.Size(60, 51)
        Me.cmdTCalculate.Text = "Calculate"
        Me.cmdTCalculate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTCalculate.ToolTipText = "Calculaten Hash" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Process selected (All or Checked Only " & _
        "- use the drop-down" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "list on the right) and generate MD5 and/or SHA1 hash values."
        '
        'cmdTStopCalculate
        '
        Me.cmdTStopCalculate.Image = My.Resources.Resources._Stop
        Me.cmdTStopCalculate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTStopCalculate.Name = "cmdTStopCalculate"
        Me.cmdTStopCalculate.Size = New System.Drawing.Size(40, 51)
        Me.cmdTStopCalculate.Text = "STOP"
        Me.cmdTStopCalculate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTStopCalculate.ToolTipText = "STOP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CANCEL hash generation."
        Me.cmdTStopCalculate.Visible = False
        '
        'mnuTSelectOption
        '
        Me.mnuTSelectOption.BackColor = System.Drawing.Color.Gainsboro
        Me.mnuTSelectOption.Items.AddRange(New Object() {"PROCESS ALL", "PROCESS CHECKED ONLY"})
        Me.mnuTSelectOption.Name = "mnuTSelectOption"
        Me.mnuTSelectOption.Size = New System.Drawing.Size(160, 54)
        '
        'cmdTSaveResults
        '
        Me.cmdTSaveResults.ForeColor = System.Drawing.Color.Black
        Me.cmdTSaveResults.Image = My.Resources.Resources.Save
        Me.cmdTSaveResults.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdTSaveResults.Name = "cmdTSaveResults"
        Me.cmdTSaveResults.Size = New System.Drawing.Size(75, 51)
        Me.cmdTSaveResults.Text = "Save Results"
        Me.cmdTSaveResults.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTSaveResults.ToolTipText = "Save Results" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Save file info (File Path" & _
        ", File Size) and the calculated hash values" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "into a coma delimited text file."
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.Black
        Me.mnuMain.BackgroundImage = My.Resources.Resources.Glossy_Dark_Grey
        Me.mnuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.mnuMain.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnuMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Padding = New System.Windows.Forms.Padding(0)
        Me.mnuMain.Size = New System.Drawing.Size(1037, 25)
        Me.mnuMain.TabIndex = 203
        Me.mnuMain.Text = "ToolStrip2"
        '
        'mnuFile
        '
        Me.mnuFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStartOver, Me.mnuExit})
        Me.mnuFile.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 25)
        Me.mnuFile.Text = "File"
        '
        'mnuStartOver
        '
        Me.mnuStartOver.Name = "mnuStartOver"
        Me.mnuStartOver.Size = New System.Drawing.Size(152, 22)
        Me.mnuStartOver.Text = "Start Over"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(152, 22)
        Me.mnuExit.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuClearAll, Me.mnuGenMD5, Me.mnuGenSHA1})
        Me.mnuEdit.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 25)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(153, 22)
        Me.mnuSelectAll.Text = "Select All"
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Name = "mnuClearAll"
        Me.mnuClearAll.Size = New System.Drawing.Size(153, 22)
        Me.mnuClearAll.Text = "Clear All"
        '
        'mnuGenMD5
        '
        Me.mnuGenMD5.Checked = True
        Me.mnuGenMD5.CheckOnClick = True
        Me.mnuGenMD5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuGenMD5.Name = "mnuGenMD5"
        Me.mnuGenMD5.Size = New System.Drawing.Size(153, 22)
        Me.mnuGenMD5.Text = "Generate MD5"
        '
        'mnuGenSHA1
        '
        Me.mnuGenSHA1.Checked = True
        Me.mnuGenSHA1.CheckOnClick = True
        Me.mnuGenSHA1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuGenSHA1.Name = "mnuGenSHA1"
        Me.mnuGenSHA1.Size = New System.Drawing.Size(153, 22)
        Me.mnuGenSHA1.Text = "Generate SHA1"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuRegister})
        Me.mnuHelp.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 25)
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(116, 22)
        Me.mnuAbout.Text = "About"
        '
        'mnuRegister
        '
        Me.mnuRegister.Name = "mnuRegister"
        Me.mnuRegister.Size = New System.Drawing.Size(116, 22)
        Me.mnuRegister.Text = "Register"
        '
        'sbarStrip
        '
        Me.sbarStrip.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.sbarStrip.BackgroundImage = My.Resources.Resources.Glossy_Black
        Me.sbarStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.sbarStrip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbarStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbarProgress, Me.sbarStatus, Me.sbarElapssedTimeLabel, Me.sbarElapssedTimeValue, Me.sbarFileCountLabel, Me.sbarFileCountValue, Me.sbarCurrentFile, Me.sbarExMsg, Me.sbarSpring, Me.sbarClock})
        Me.sbarStrip.Location = New System.Drawing.Point(0, 532)
        Me.sbarStrip.Name = "sbarStrip"
        Me.sbarStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sbarStrip.Size = New System.Drawing.Size(1037, 22)
        Me.sbarStrip.TabIndex = 35
        Me.sbarStrip.Text = "StatusStrip1"
        '
        'sbarProgress
        '
        Me.sbarProgress.Name = "sbarProgress"
        Me.sbarProgress.Size = New System.Drawing.Size(105, 18)
        Me.sbarProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.sbarProgress.Visible = False
        '
        'sbarStatus
        '
        Me.sbarStatus.BackColor = System.Drawing.Color.Transparent
        Me.sbarStatus.ForeColor = System.Drawing.Color.Gainsboro
        Me.sbarStatus.Name = "sbarStatus"
        Me.sbarStatus.Size = New System.Drawing.Size(43, 17)
        Me.sbarStatus.Text = "Ready"
        '
        'sbarElapssedTimeLabel
        '
        Me.sbarElapssedTimeLabel.BackColor = System.Drawing.Color.Transparent
        Me.sbarElapssedTimeLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sbarElapssedTimeLabel.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.sbarElapssedTimeLabel.Name = "sbarElapssedTimeLabel"
        Me.sbarElapssedTimeLabel.Size = New System.Drawing.Size(102, 17)
        Me.sbarElapssedTimeLabel.Text = "Elapssed Time: "
        '
        'sbarElapssedTimeValue
        '
        Me.sbarElapssedTimeValue.BackColor = System.Drawing.Color.Transparent
        Me.sbarElapssedTimeValue.ForeColor = System.Drawing.Color.MistyRose
        Me.sbarElapssedTimeValue.Name = "sbarElapssedTimeValue"
        Me.sbarElapssedTimeValue.Size = New System.Drawing.Size(59, 17)
        Me.sbarElapssedTimeValue.Text = "00:00:00"
        '
        'sbarFileCountLabel
        '
        Me.sbarFileCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.sbarFileCountLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sbarFileCountLabel.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.sbarFileCountLabel.Name = "sbarFileCountLabel"
        Me.sbarFileCountLabel.Size = New System.Drawing.Size(107, 17)
        Me.sbarFileCountLabel.Text = "Files processed: "
        '
        'sbarFileCountValue
        '
        Me.sbarFileCountValue.BackColor = System.Drawing.Color.Transparent
        Me.sbarFileCountValue.ForeColor = System.Drawing.Color.Lavender
        Me.sbarFileCountValue.Name = "sbarFileCountValue"
        Me.sbarFileCountValue.Size = New System.Drawing.Size(14, 17)
        Me.sbarFileCountValue.Text = "0"
        '
        'sbarCurrentFile
        '
        Me.sbarCurrentFile.BackColor = System.Drawing.Color.Transparent
        Me.sbarCurrentFile.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sbarCurrentFile.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.sbarCurrentFile.Name = "sbarCurrentFile"
        Me.sbarCurrentFile.Size = New System.Drawing.Size(67, 17)
        Me.sbarCurrentFile.Text = "File Name"
        '
        'sbarExMsg
        '
        Me.sbarExMsg.BackColor = System.Drawing.Color.Transparent
        Me.sbarExMsg.ForeColor = System.Drawing.Color.LightCoral
        Me.sbarExMsg.Name = "sbarExMsg"
        Me.sbarExMsg.Size = New System.Drawing.Size(0, 17)
        '
        'sbarSpring
        '
        Me.sbarSpring.BackColor = System.Drawing.Color.Transparent
        Me.sbarSpring.Name = "sbarSpring"
        Me.sbarSpring.Size = New System.Drawing.Size(628, 17)
        Me.sbarSpring.Spring = True
        '
        'sbarClock
        '
        Me.sbarClock.BackColor = System.Drawing.Color.Transparent
        Me.sbarClock.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.sbarClock.Name = "sbarClock"
        Me.sbarClock.Size = New System.Drawing.Size(0, 17)
        '
        'hashDigest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1037, 554)
        Me.Controls.Add(Me.splitHorizontal)
        Me.Controls.Add(Me.tstripMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.sbarStrip)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "hashDigest"
        Me.Opacity = 0.0001R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CylaZa hashDigest"
        Me.mnuContext.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.splitHorizontal.Panel1.ResumeLayout(False)
        Me.splitHorizontal.Panel2.ResumeLayout(False)
        CType(Me.splitHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitHorizontal.ResumeLayout(False)
        Me.splitVertical.Panel1.ResumeLayout(False)
        Me.splitVertical.Panel1.PerformLayout()
        Me.splitVertical.Panel2.ResumeLayout(False)
        Me.splitVertical.Panel2.PerformLayout()
        CType(Me.splitVertical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitVertical.ResumeLayout(False)
        Me.tstripMain.ResumeLayout(False)
        Me.tstripMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.sbarStrip.ResumeLayout(False)
        Me.sbarStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents sbarStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents sbarProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseFolder As System.Windows.Forms.Button
    Friend WithEvents txtDirRoot As System.Windows.Forms.TextBox
    Friend WithEvents lstResults As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSHA1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMD5 As System.Windows.Forms.CheckBox
    Friend WithEvents headFilePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents headSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents headMD5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents headSHA1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents brwsSetRootFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFileNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFileSizeFilter As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeSubs As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAllContext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearAllContext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCalcHash As System.Windows.Forms.Button
    Friend WithEvents cmdSaveResults As System.Windows.Forms.Button
    Friend WithEvents sbarStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarElapssedTimeLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarFileCountLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarCurrentFile As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdStopProcessing As System.Windows.Forms.Button
    Friend WithEvents lblSelectedCount As System.Windows.Forms.Label
    Friend WithEvents lblFileCount As System.Windows.Forms.Label
    Friend WithEvents sbarElapssedTimeValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarFileCountValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dlgSaveCSV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents imgList16x16 As System.Windows.Forms.ImageList
    Friend WithEvents mnuMain As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartOver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sbarExMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdTSelectFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTCalculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTSaveResults As System.Windows.Forms.ToolStripButton
    Friend WithEvents splitHorizontal As System.Windows.Forms.SplitContainer
    Friend WithEvents splitVertical As System.Windows.Forms.SplitContainer
    Friend WithEvents lbWaitFolder As System.Windows.Forms.Label
    Friend WithEvents lbWaitList As System.Windows.Forms.Label
    Friend WithEvents Clock As System.Windows.Forms.Timer
    Friend WithEvents sbarSpring As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarClock As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdTStopLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTStopRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdTStopCalculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuTSelectOption As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnuGenMD5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGenSHA1 As System.Windows.Forms.ToolStripMenuItem

End Class
