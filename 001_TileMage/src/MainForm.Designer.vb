Partial Class MainForm
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private Sub InitializeComponent
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.cmdLoad = New System.Windows.Forms.OpenFileDialog()
		Me.grpParameters = New System.Windows.Forms.GroupBox()
		Me.chkMatch = New System.Windows.Forms.CheckBox()
		Me.lblTileDimensions = New System.Windows.Forms.Label()
		Me.lblTotal = New System.Windows.Forms.Label()
		Me.lblHeight = New System.Windows.Forms.Label()
		Me.lblWidth = New System.Windows.Forms.Label()
		Me.numColumns = New System.Windows.Forms.NumericUpDown()
		Me.numRows = New System.Windows.Forms.NumericUpDown()
		Me.lblColumns = New System.Windows.Forms.Label()
		Me.lblRows = New System.Windows.Forms.Label()
		Me.lblParameters = New System.Windows.Forms.Label()
		Me.btnQuit = New System.Windows.Forms.Button()
		Me.btnSplit = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.btnAbout = New System.Windows.Forms.Button()
		Me.hlpMain = New System.Windows.Forms.HelpProvider()
		Me.tabSingle = New System.Windows.Forms.TabPage()
		Me.trkFrame = New System.Windows.Forms.TrackBar()
		Me.lblPreview = New System.Windows.Forms.Label()
		Me.btnShowSource = New System.Windows.Forms.Button()
		Me.btnSource = New System.Windows.Forms.Button()
		Me.lblSourceResolution = New System.Windows.Forms.Label()
		Me.lblSourceSize = New System.Windows.Forms.Label()
		Me.lblSourceDimensions = New System.Windows.Forms.Label()
		Me.lblSourceInfo = New System.Windows.Forms.Label()
		Me.lblSourceDesc = New System.Windows.Forms.Label()
		Me.imgSource = New System.Windows.Forms.PictureBox()
		Me.txtSource = New System.Windows.Forms.TextBox()
		Me.tabSource = New System.Windows.Forms.TabControl()
		Me.tabBatch = New System.Windows.Forms.TabPage()
		Me.chklstImages = New System.Windows.Forms.CheckedListBox()
		Me.mnuPreview = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuShow = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDeselect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelectNone = New System.Windows.Forms.ToolStripMenuItem()
		Me.btnDirCheck = New System.Windows.Forms.Button()
		Me.btnDirBrowse = New System.Windows.Forms.Button()
		Me.txtFolder = New System.Windows.Forms.TextBox()
		Me.lblFolder = New System.Windows.Forms.Label()
		Me.tipFrame = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdFolder = New System.Windows.Forms.FolderBrowserDialog()
		Me.grpParameters.SuspendLayout
		CType(Me.numColumns,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.numRows,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tabSingle.SuspendLayout
		CType(Me.trkFrame,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.imgSource,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tabSource.SuspendLayout
		Me.tabBatch.SuspendLayout
		Me.mnuPreview.SuspendLayout
		Me.SuspendLayout
		'
		'cmdLoad
		'
		Me.cmdLoad.Filter = "All Files|*.*|Image Files|*.jpg;*.jpeg;*.gif;*.bmp;*.png;*.wmf;*.emf|JPEG (*.jp"& _ 
    "g, *.jpeg)|*.jpg;*.jpeg|GIF (*.gif)|*.gif|Bitmap (*.bmp)|*.bmp|PNG (*.png)|*.png"& _ 
    "|WMF (*.wmf)|*.wmf|EMF (*.emf)|*.emf"
		'
		'grpParameters
		'
		Me.grpParameters.Controls.Add(Me.chkMatch)
		Me.grpParameters.Controls.Add(Me.lblTileDimensions)
		Me.grpParameters.Controls.Add(Me.lblTotal)
		Me.grpParameters.Controls.Add(Me.lblHeight)
		Me.grpParameters.Controls.Add(Me.lblWidth)
		Me.grpParameters.Controls.Add(Me.numColumns)
		Me.grpParameters.Controls.Add(Me.numRows)
		Me.grpParameters.Controls.Add(Me.lblColumns)
		Me.grpParameters.Controls.Add(Me.lblRows)
		Me.grpParameters.Controls.Add(Me.lblParameters)
		Me.grpParameters.Enabled = false
		Me.grpParameters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.grpParameters.Location = New System.Drawing.Point(12, 233)
		Me.grpParameters.Name = "grpParameters"
		Me.grpParameters.Size = New System.Drawing.Size(379, 147)
		Me.grpParameters.TabIndex = 11
		Me.grpParameters.TabStop = false
		Me.grpParameters.Text = "Parameters"
		'
		'chkMatch
		'
		Me.chkMatch.AutoSize = true
		Me.chkMatch.Checked = true
		Me.chkMatch.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkMatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.chkMatch.Location = New System.Drawing.Point(30, 122)
		Me.chkMatch.Name = "chkMatch"
		Me.chkMatch.Size = New System.Drawing.Size(99, 17)
		Me.chkMatch.TabIndex = 17
		Me.chkMatch.Text = "Use AutoMatch"
		Me.chkMatch.UseVisualStyleBackColor = true
		AddHandler Me.chkMatch.CheckedChanged, AddressOf Me.ChkMatchCheckedChanged
		'
		'lblTileDimensions
		'
		Me.lblTileDimensions.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblTileDimensions.Location = New System.Drawing.Point(204, 59)
		Me.lblTileDimensions.Name = "lblTileDimensions"
		Me.lblTileDimensions.Size = New System.Drawing.Size(107, 23)
		Me.lblTileDimensions.TabIndex = 18
		Me.lblTileDimensions.Text = "Tile Dimensions:"
		'
		'lblTotal
		'
		Me.lblTotal.AutoSize = true
		Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblTotal.Location = New System.Drawing.Point(217, 126)
		Me.lblTotal.Name = "lblTotal"
		Me.lblTotal.Size = New System.Drawing.Size(68, 13)
		Me.lblTotal.TabIndex = 21
		Me.lblTotal.Text = "Total Tiles: 1"
		'
		'lblHeight
		'
		Me.lblHeight.AutoSize = true
		Me.lblHeight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblHeight.Location = New System.Drawing.Point(217, 104)
		Me.lblHeight.Name = "lblHeight"
		Me.lblHeight.Size = New System.Drawing.Size(63, 13)
		Me.lblHeight.TabIndex = 20
		Me.lblHeight.Text = "Height: N/A"
		'
		'lblWidth
		'
		Me.lblWidth.AutoSize = true
		Me.lblWidth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblWidth.Location = New System.Drawing.Point(217, 82)
		Me.lblWidth.Name = "lblWidth"
		Me.lblWidth.Size = New System.Drawing.Size(60, 13)
		Me.lblWidth.TabIndex = 19
		Me.lblWidth.Text = "Width: N/A"
		'
		'numColumns
		'
		Me.numColumns.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.numColumns.Location = New System.Drawing.Point(85, 57)
		Me.numColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numColumns.Name = "numColumns"
		Me.numColumns.Size = New System.Drawing.Size(44, 21)
		Me.numColumns.TabIndex = 14
		Me.numColumns.Value = New Decimal(New Integer() {1, 0, 0, 0})
		AddHandler Me.numColumns.ValueChanged, AddressOf Me.NumColumnsValueChanged
		AddHandler Me.numColumns.KeyPress, AddressOf Me.NumColumnsKeyPress
		'
		'numRows
		'
		Me.numRows.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.numRows.Location = New System.Drawing.Point(85, 86)
		Me.numRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numRows.Name = "numRows"
		Me.numRows.Size = New System.Drawing.Size(44, 21)
		Me.numRows.TabIndex = 16
		Me.numRows.Value = New Decimal(New Integer() {1, 0, 0, 0})
		AddHandler Me.numRows.ValueChanged, AddressOf Me.NumRowsValueChanged
		AddHandler Me.numRows.KeyPress, AddressOf Me.NumRowsKeyPress
		'
		'lblColumns
		'
		Me.lblColumns.AutoSize = true
		Me.lblColumns.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblColumns.Location = New System.Drawing.Point(22, 59)
		Me.lblColumns.Name = "lblColumns"
		Me.lblColumns.Size = New System.Drawing.Size(58, 13)
		Me.lblColumns.TabIndex = 13
		Me.lblColumns.Text = "Columns:"
		'
		'lblRows
		'
		Me.lblRows.AutoSize = true
		Me.lblRows.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblRows.Location = New System.Drawing.Point(22, 88)
		Me.lblRows.Name = "lblRows"
		Me.lblRows.Size = New System.Drawing.Size(40, 13)
		Me.lblRows.TabIndex = 15
		Me.lblRows.Text = "Rows:"
		'
		'lblParameters
		'
		Me.lblParameters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblParameters.Location = New System.Drawing.Point(6, 17)
		Me.lblParameters.Name = "lblParameters"
		Me.lblParameters.Size = New System.Drawing.Size(364, 33)
		Me.lblParameters.TabIndex = 12
		Me.lblParameters.Text = "Please enter the number of columns and rows you want to divide the source image i"& _ 
    "nto."
		'
		'btnQuit
		'
		Me.btnQuit.AutoSize = true
		Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnQuit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"),System.Drawing.Image)
		Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnQuit.Location = New System.Drawing.Point(397, 12)
		Me.btnQuit.Name = "btnQuit"
		Me.btnQuit.Size = New System.Drawing.Size(78, 76)
		Me.btnQuit.TabIndex = 25
		Me.btnQuit.Text = "[ &Quit ]"
		Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnQuit.UseVisualStyleBackColor = true
		AddHandler Me.btnQuit.Click, AddressOf Me.BtnQuitClick
		'
		'btnSplit
		'
		Me.btnSplit.AutoSize = true
		Me.btnSplit.BackColor = System.Drawing.Color.WhiteSmoke
		Me.btnSplit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnSplit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSplit.Image = CType(resources.GetObject("btnSplit.Image"),System.Drawing.Image)
		Me.btnSplit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnSplit.Location = New System.Drawing.Point(397, 301)
		Me.btnSplit.Name = "btnSplit"
		Me.btnSplit.Size = New System.Drawing.Size(78, 76)
		Me.btnSplit.TabIndex = 22
		Me.btnSplit.Text = ":: &Split ::"
		Me.btnSplit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnSplit.UseVisualStyleBackColor = true
		AddHandler Me.btnSplit.Click, AddressOf Me.BtnSplitClick
		'
		'btnHelp
		'
		Me.btnHelp.AutoSize = true
		Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"),System.Drawing.Image)
		Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnHelp.Location = New System.Drawing.Point(397, 94)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(78, 76)
		Me.btnHelp.TabIndex = 24
		Me.btnHelp.Text = "[ &Help ]"
		Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnHelp.UseVisualStyleBackColor = true
		AddHandler Me.btnHelp.Click, AddressOf Me.BtnHelpClick
		'
		'btnAbout
		'
		Me.btnAbout.AutoSize = true
		Me.btnAbout.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"),System.Drawing.Image)
		Me.btnAbout.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnAbout.Location = New System.Drawing.Point(397, 176)
		Me.btnAbout.Name = "btnAbout"
		Me.btnAbout.Size = New System.Drawing.Size(78, 76)
		Me.btnAbout.TabIndex = 23
		Me.btnAbout.Text = "[ &About ]"
		Me.btnAbout.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnAbout.UseVisualStyleBackColor = true
		AddHandler Me.btnAbout.Click, AddressOf Me.BtnAboutClick
		'
		'tabSingle
		'
		Me.tabSingle.BackColor = System.Drawing.Color.Beige
		Me.tabSingle.Controls.Add(Me.trkFrame)
		Me.tabSingle.Controls.Add(Me.lblPreview)
		Me.tabSingle.Controls.Add(Me.btnShowSource)
		Me.tabSingle.Controls.Add(Me.btnSource)
		Me.tabSingle.Controls.Add(Me.lblSourceResolution)
		Me.tabSingle.Controls.Add(Me.lblSourceSize)
		Me.tabSingle.Controls.Add(Me.lblSourceDimensions)
		Me.tabSingle.Controls.Add(Me.lblSourceInfo)
		Me.tabSingle.Controls.Add(Me.lblSourceDesc)
		Me.tabSingle.Controls.Add(Me.imgSource)
		Me.tabSingle.Controls.Add(Me.txtSource)
		Me.tabSingle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabSingle.Location = New System.Drawing.Point(4, 22)
		Me.tabSingle.Name = "tabSingle"
		Me.tabSingle.Padding = New System.Windows.Forms.Padding(3)
		Me.hlpMain.SetShowHelp(Me.tabSingle, false)
		Me.tabSingle.Size = New System.Drawing.Size(371, 198)
		Me.tabSingle.TabIndex = 0
		Me.tabSingle.Text = "Source Image"
		'
		'trkFrame
		'
		Me.trkFrame.AutoSize = false
		Me.trkFrame.Location = New System.Drawing.Point(225, 85)
		Me.trkFrame.Name = "trkFrame"
		Me.trkFrame.Orientation = System.Windows.Forms.Orientation.Vertical
		Me.trkFrame.Size = New System.Drawing.Size(35, 110)
		Me.trkFrame.TabIndex = 9
		Me.trkFrame.TickStyle = System.Windows.Forms.TickStyle.TopLeft
		Me.tipFrame.SetToolTip(Me.trkFrame, "Frame Slider")
		Me.trkFrame.Visible = false
		AddHandler Me.trkFrame.ValueChanged, AddressOf Me.TrkFrameValueChanged
		'
		'lblPreview
		'
		Me.lblPreview.AutoSize = true
		Me.lblPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblPreview.Location = New System.Drawing.Point(263, 89)
		Me.lblPreview.Name = "lblPreview"
		Me.lblPreview.Size = New System.Drawing.Size(45, 13)
		Me.lblPreview.TabIndex = 10
		Me.lblPreview.Text = "Preview"
		Me.lblPreview.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'btnShowSource
		'
		Me.btnShowSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnShowSource.Location = New System.Drawing.Point(318, 45)
		Me.btnShowSource.Name = "btnShowSource"
		Me.btnShowSource.Size = New System.Drawing.Size(46, 22)
		Me.btnShowSource.TabIndex = 4
		Me.btnShowSource.Text = "Load"
		Me.btnShowSource.UseVisualStyleBackColor = true
		AddHandler Me.btnShowSource.Click, AddressOf Me.BtnShowSourceClick
		'
		'btnSource
		'
		Me.btnSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnSource.Location = New System.Drawing.Point(251, 45)
		Me.btnSource.Name = "btnSource"
		Me.btnSource.Size = New System.Drawing.Size(61, 22)
		Me.btnSource.TabIndex = 3
		Me.btnSource.Text = "Browse..."
		Me.btnSource.UseVisualStyleBackColor = true
		AddHandler Me.btnSource.Click, AddressOf Me.BtnSourceClick
		'
		'lblSourceResolution
		'
		Me.lblSourceResolution.AutoSize = true
		Me.lblSourceResolution.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblSourceResolution.Location = New System.Drawing.Point(15, 134)
		Me.lblSourceResolution.Name = "lblSourceResolution"
		Me.lblSourceResolution.Size = New System.Drawing.Size(82, 13)
		Me.lblSourceResolution.TabIndex = 7
		Me.lblSourceResolution.Text = "Resolution: N/A"
		'
		'lblSourceSize
		'
		Me.lblSourceSize.AutoSize = true
		Me.lblSourceSize.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblSourceSize.Location = New System.Drawing.Point(15, 157)
		Me.lblSourceSize.Name = "lblSourceSize"
		Me.lblSourceSize.Size = New System.Drawing.Size(70, 13)
		Me.lblSourceSize.TabIndex = 8
		Me.lblSourceSize.Text = "File Size: N/A"
		'
		'lblSourceDimensions
		'
		Me.lblSourceDimensions.AutoSize = true
		Me.lblSourceDimensions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblSourceDimensions.Location = New System.Drawing.Point(15, 112)
		Me.lblSourceDimensions.Name = "lblSourceDimensions"
		Me.lblSourceDimensions.Size = New System.Drawing.Size(85, 13)
		Me.lblSourceDimensions.TabIndex = 6
		Me.lblSourceDimensions.Text = "Dimensions: N/A"
		'
		'lblSourceInfo
		'
		Me.lblSourceInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblSourceInfo.Location = New System.Drawing.Point(4, 89)
		Me.lblSourceInfo.Name = "lblSourceInfo"
		Me.lblSourceInfo.Size = New System.Drawing.Size(107, 23)
		Me.lblSourceInfo.TabIndex = 5
		Me.lblSourceInfo.Text = "Image Summary:"
		'
		'lblSourceDesc
		'
		Me.lblSourceDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblSourceDesc.Location = New System.Drawing.Point(4, 7)
		Me.lblSourceDesc.Name = "lblSourceDesc"
		Me.lblSourceDesc.Size = New System.Drawing.Size(364, 33)
		Me.lblSourceDesc.TabIndex = 1
		Me.lblSourceDesc.Text = "Please enter the path to the source image manually or use the Browse button to lo"& _ 
    "cate the image file."
		'
		'imgSource
		'
		Me.imgSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.imgSource.Location = New System.Drawing.Point(263, 89)
		Me.imgSource.Name = "imgSource"
		Me.imgSource.Size = New System.Drawing.Size(100, 100)
		Me.imgSource.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.imgSource.TabIndex = 20
		Me.imgSource.TabStop = false
		AddHandler Me.imgSource.DoubleClick, AddressOf Me.ImgSourceDoubleClick
		AddHandler Me.imgSource.LoadCompleted, AddressOf Me.ImgSourceLoadCompleted
		'
		'txtSource
		'
		Me.txtSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSource.Location = New System.Drawing.Point(2, 47)
		Me.txtSource.Name = "txtSource"
		Me.txtSource.Size = New System.Drawing.Size(241, 20)
		Me.txtSource.TabIndex = 2
		AddHandler Me.txtSource.KeyPress, AddressOf Me.TxtSourceKeyPress
		AddHandler Me.txtSource.TextChanged, AddressOf Me.TxtSourceTextChanged
		'
		'tabSource
		'
		Me.tabSource.Controls.Add(Me.tabSingle)
		Me.tabSource.Controls.Add(Me.tabBatch)
		Me.tabSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.tabSource.Location = New System.Drawing.Point(12, 3)
		Me.tabSource.Name = "tabSource"
		Me.tabSource.SelectedIndex = 0
		Me.tabSource.Size = New System.Drawing.Size(379, 224)
		Me.tabSource.TabIndex = 0
		AddHandler Me.tabSource.SelectedIndexChanged, AddressOf Me.TabSourceSelectedIndexChanged
		'
		'tabBatch
		'
		Me.tabBatch.BackColor = System.Drawing.Color.Beige
		Me.tabBatch.Controls.Add(Me.chklstImages)
		Me.tabBatch.Controls.Add(Me.btnDirCheck)
		Me.tabBatch.Controls.Add(Me.btnDirBrowse)
		Me.tabBatch.Controls.Add(Me.txtFolder)
		Me.tabBatch.Controls.Add(Me.lblFolder)
		Me.tabBatch.Location = New System.Drawing.Point(4, 22)
		Me.tabBatch.Name = "tabBatch"
		Me.tabBatch.Padding = New System.Windows.Forms.Padding(3)
		Me.tabBatch.Size = New System.Drawing.Size(371, 198)
		Me.tabBatch.TabIndex = 1
		Me.tabBatch.Text = "Batch Mode"
		'
		'chklstImages
		'
		Me.chklstImages.ContextMenuStrip = Me.mnuPreview
		Me.chklstImages.Enabled = false
		Me.chklstImages.FormattingEnabled = true
		Me.chklstImages.HorizontalScrollbar = true
		Me.chklstImages.Location = New System.Drawing.Point(2, 75)
		Me.chklstImages.Name = "chklstImages"
		Me.chklstImages.Size = New System.Drawing.Size(361, 116)
		Me.chklstImages.TabIndex = 8
		AddHandler Me.chklstImages.SelectedIndexChanged, AddressOf Me.ChklstImagesSelectedIndexChanged
		'
		'mnuPreview
		'
		Me.mnuPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShow, Me.mnuSelect, Me.mnuDeselect, Me.mnuSelectAll, Me.mnuSelectNone})
		Me.mnuPreview.Name = "mnuPreview"
		Me.mnuPreview.ShowImageMargin = false
		Me.mnuPreview.Size = New System.Drawing.Size(109, 114)
		AddHandler Me.mnuPreview.Opening, AddressOf Me.MnuPreviewOpening
		'
		'mnuShow
		'
		Me.mnuShow.Name = "mnuShow"
		Me.mnuShow.Size = New System.Drawing.Size(108, 22)
		Me.mnuShow.Text = "Show Image"
		AddHandler Me.mnuShow.Click, AddressOf Me.MnuShowClick
		'
		'mnuSelect
		'
		Me.mnuSelect.Name = "mnuSelect"
		Me.mnuSelect.Size = New System.Drawing.Size(108, 22)
		Me.mnuSelect.Text = "Select"
		AddHandler Me.mnuSelect.Click, AddressOf Me.MnuSelectClick
		'
		'mnuDeselect
		'
		Me.mnuDeselect.Name = "mnuDeselect"
		Me.mnuDeselect.Size = New System.Drawing.Size(108, 22)
		Me.mnuDeselect.Text = "Deselect"
		AddHandler Me.mnuDeselect.Click, AddressOf Me.MnuDeselectClick
		'
		'mnuSelectAll
		'
		Me.mnuSelectAll.Name = "mnuSelectAll"
		Me.mnuSelectAll.Size = New System.Drawing.Size(108, 22)
		Me.mnuSelectAll.Text = "Select All"
		AddHandler Me.mnuSelectAll.Click, AddressOf Me.MnuSelectAllClick
		'
		'mnuSelectNone
		'
		Me.mnuSelectNone.Name = "mnuSelectNone"
		Me.mnuSelectNone.Size = New System.Drawing.Size(108, 22)
		Me.mnuSelectNone.Text = "Select None"
		AddHandler Me.mnuSelectNone.Click, AddressOf Me.MnuSelectNoneClick
		'
		'btnDirCheck
		'
		Me.btnDirCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnDirCheck.Location = New System.Drawing.Point(318, 45)
		Me.btnDirCheck.Name = "btnDirCheck"
		Me.btnDirCheck.Size = New System.Drawing.Size(46, 22)
		Me.btnDirCheck.TabIndex = 7
		Me.btnDirCheck.Text = "Load"
		Me.btnDirCheck.UseVisualStyleBackColor = true
		AddHandler Me.btnDirCheck.Click, AddressOf Me.BtnDirCheckClick
		'
		'btnDirBrowse
		'
		Me.btnDirBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.btnDirBrowse.Location = New System.Drawing.Point(251, 45)
		Me.btnDirBrowse.Name = "btnDirBrowse"
		Me.btnDirBrowse.Size = New System.Drawing.Size(61, 22)
		Me.btnDirBrowse.TabIndex = 6
		Me.btnDirBrowse.Text = "Browse..."
		Me.btnDirBrowse.UseVisualStyleBackColor = true
		AddHandler Me.btnDirBrowse.Click, AddressOf Me.BtnDirBrowseClick
		'
		'txtFolder
		'
		Me.txtFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtFolder.Location = New System.Drawing.Point(2, 47)
		Me.txtFolder.Name = "txtFolder"
		Me.txtFolder.Size = New System.Drawing.Size(241, 20)
		Me.txtFolder.TabIndex = 5
		AddHandler Me.txtFolder.KeyPress, AddressOf Me.TxtFolderKeyPress
		AddHandler Me.txtFolder.TextChanged, AddressOf Me.TxtFolderTextChanged
		'
		'lblFolder
		'
		Me.lblFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblFolder.Location = New System.Drawing.Point(4, 7)
		Me.lblFolder.Name = "lblFolder"
		Me.lblFolder.Size = New System.Drawing.Size(364, 33)
		Me.lblFolder.TabIndex = 2
		Me.lblFolder.Text = "Please enter the path to the folder with the source images manually or use the Br"& _ 
    "owse button to locate the folder."
		'
		'tipFrame
		'
		Me.tipFrame.AutoPopDelay = 1000
		Me.tipFrame.InitialDelay = 500
		Me.tipFrame.ReshowDelay = 100
		'
		'cmdFolder
		'
		Me.cmdFolder.ShowNewFolderButton = false
		'
		'MainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Beige
		Me.ClientSize = New System.Drawing.Size(481, 389)
		Me.Controls.Add(Me.tabSource)
		Me.Controls.Add(Me.btnAbout)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnSplit)
		Me.Controls.Add(Me.btnQuit)
		Me.Controls.Add(Me.grpParameters)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.Name = "MainForm"
		Me.Text = "[:: TileMage ::] - Image Splitter"
		AddHandler Me.FormClosed, AddressOf Me.MainFormFormClosed
		Me.grpParameters.ResumeLayout(false)
		Me.grpParameters.PerformLayout
		CType(Me.numColumns,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.numRows,System.ComponentModel.ISupportInitialize).EndInit
		Me.tabSingle.ResumeLayout(false)
		Me.tabSingle.PerformLayout
		CType(Me.trkFrame,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.imgSource,System.ComponentModel.ISupportInitialize).EndInit
		Me.tabSource.ResumeLayout(false)
		Me.tabBatch.ResumeLayout(false)
		Me.tabBatch.PerformLayout
		Me.mnuPreview.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
	Private mnuSelectNone As System.Windows.Forms.ToolStripMenuItem
	Private mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Private mnuShow As System.Windows.Forms.ToolStripMenuItem
	Private mnuDeselect As System.Windows.Forms.ToolStripMenuItem
	Private mnuSelect As System.Windows.Forms.ToolStripMenuItem
	Private mnuPreview As System.Windows.Forms.ContextMenuStrip
	Private chklstImages As System.Windows.Forms.CheckedListBox
	Private btnDirCheck As System.Windows.Forms.Button
	Private btnDirBrowse As System.Windows.Forms.Button
	Private txtFolder As System.Windows.Forms.TextBox
	Private lblFolder As System.Windows.Forms.Label
	Private cmdFolder As System.Windows.Forms.FolderBrowserDialog
	Private tipFrame As System.Windows.Forms.ToolTip
	Private trkFrame As System.Windows.Forms.TrackBar
	Private tabBatch As System.Windows.Forms.TabPage
	Private tabSingle As System.Windows.Forms.TabPage
	Private tabSource As System.Windows.Forms.TabControl
	Private chkMatch As System.Windows.Forms.CheckBox
	Private hlpMain As System.Windows.Forms.HelpProvider
	Private lblPreview As System.Windows.Forms.Label
	Private lblTileDimensions As System.Windows.Forms.Label
	Private lblParameters As System.Windows.Forms.Label
	Private btnSplit As System.Windows.Forms.Button
	Private btnHelp As System.Windows.Forms.Button
	Private btnAbout As System.Windows.Forms.Button
	Private lblTotal As System.Windows.Forms.Label
	Private btnShowSource As System.Windows.Forms.Button
	Private btnQuit As System.Windows.Forms.Button
	Private numRows As System.Windows.Forms.NumericUpDown
	Private numColumns As System.Windows.Forms.NumericUpDown
	Private lblWidth As System.Windows.Forms.Label
	Private lblHeight As System.Windows.Forms.Label
	Private lblRows As System.Windows.Forms.Label
	Private lblColumns As System.Windows.Forms.Label
	Private lblSourceResolution As System.Windows.Forms.Label
	Private grpParameters As System.Windows.Forms.GroupBox
	Private lblSourceDimensions As System.Windows.Forms.Label
	Private lblSourceSize As System.Windows.Forms.Label
	Private lblSourceInfo As System.Windows.Forms.Label
	Private lblSourceDesc As System.Windows.Forms.Label
	Private cmdLoad As System.Windows.Forms.OpenFileDialog
	Private txtSource As System.Windows.Forms.TextBox
	Private btnSource As System.Windows.Forms.Button
	Private imgSource As System.Windows.Forms.PictureBox
End Class
