Partial Class frmOutput
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutput))
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnSplit = New System.Windows.Forms.Button
		Me.cmbString1 = New System.Windows.Forms.ComboBox
		Me.lblSeparator = New System.Windows.Forms.Label
		Me.txtSeparator = New System.Windows.Forms.TextBox
		Me.cmbString2 = New System.Windows.Forms.ComboBox
		Me.cmbString3 = New System.Windows.Forms.ComboBox
		Me.cmbString6 = New System.Windows.Forms.ComboBox
		Me.cmbString5 = New System.Windows.Forms.ComboBox
		Me.cmbString4 = New System.Windows.Forms.ComboBox
		Me.grpNaming = New System.Windows.Forms.GroupBox
		Me.cmbFormat = New System.Windows.Forms.ComboBox
		Me.lblFormat = New System.Windows.Forms.Label
		Me.lblExample = New System.Windows.Forms.Label
		Me.lblNaming = New System.Windows.Forms.Label
		Me.lblSep3 = New System.Windows.Forms.Label
		Me.lblSep4 = New System.Windows.Forms.Label
		Me.lblSep2 = New System.Windows.Forms.Label
		Me.lblSep1 = New System.Windows.Forms.Label
		Me.grpDestination = New System.Windows.Forms.GroupBox
		Me.lblDestination = New System.Windows.Forms.Label
		Me.btnDestination = New System.Windows.Forms.Button
		Me.txtDestination = New System.Windows.Forms.TextBox
		Me.dirDestination = New System.Windows.Forms.FolderBrowserDialog
		Me.btnMore = New System.Windows.Forms.Button
		Me.grpNaming.SuspendLayout()
		Me.grpDestination.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(11, 312)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(108, 22)
		Me.btnCancel.TabIndex = 10
		Me.btnCancel.Text = "[ &Cancel ]"
		Me.btnCancel.UseVisualStyleBackColor = True
		AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
		'
		'btnSplit
		'
		Me.btnSplit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSplit.Location = New System.Drawing.Point(360, 312)
		Me.btnSplit.Name = "btnSplit"
		Me.btnSplit.Size = New System.Drawing.Size(108, 22)
		Me.btnSplit.TabIndex = 11
		Me.btnSplit.Text = ":: &Split ::"
		Me.btnSplit.UseVisualStyleBackColor = True
		AddHandler Me.btnSplit.Click, AddressOf Me.BtnSplitClick
		'
		'cmbString1
		'
		Me.cmbString1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString1.FormattingEnabled = True
		Me.cmbString1.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString1.Location = New System.Drawing.Point(6, 42)
		Me.cmbString1.MaxLength = 254
		Me.cmbString1.Name = "cmbString1"
		Me.cmbString1.Size = New System.Drawing.Size(130, 21)
		Me.cmbString1.TabIndex = 0
		Me.cmbString1.Text = "Tile%Tile Number%"
		AddHandler Me.cmbString1.TextChanged, AddressOf Me.CmbString1TextChanged
		'
		'lblSeparator
		'
		Me.lblSeparator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSeparator.Location = New System.Drawing.Point(6, 127)
		Me.lblSeparator.Name = "lblSeparator"
		Me.lblSeparator.Size = New System.Drawing.Size(69, 15)
		Me.lblSeparator.TabIndex = 4
		Me.lblSeparator.Text = "Separator:"
		'
		'txtSeparator
		'
		Me.txtSeparator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSeparator.Location = New System.Drawing.Point(66, 124)
		Me.txtSeparator.MaxLength = 1
		Me.txtSeparator.Name = "txtSeparator"
		Me.txtSeparator.Size = New System.Drawing.Size(21, 21)
		Me.txtSeparator.TabIndex = 6
		Me.txtSeparator.Text = "_"
		Me.txtSeparator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		AddHandler Me.txtSeparator.TextChanged, AddressOf Me.TxtSeparatorTextChanged
		'
		'cmbString2
		'
		Me.cmbString2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString2.FormattingEnabled = True
		Me.cmbString2.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString2.Location = New System.Drawing.Point(163, 42)
		Me.cmbString2.MaxLength = 254
		Me.cmbString2.Name = "cmbString2"
		Me.cmbString2.Size = New System.Drawing.Size(130, 21)
		Me.cmbString2.TabIndex = 1
		Me.cmbString2.Text = "C%Column Number%"
		AddHandler Me.cmbString2.TextChanged, AddressOf Me.CmbString2TextChanged
		'
		'cmbString3
		'
		Me.cmbString3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString3.FormattingEnabled = True
		Me.cmbString3.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString3.Location = New System.Drawing.Point(320, 42)
		Me.cmbString3.MaxDropDownItems = 9
		Me.cmbString3.MaxLength = 254
		Me.cmbString3.Name = "cmbString3"
		Me.cmbString3.Size = New System.Drawing.Size(130, 21)
		Me.cmbString3.TabIndex = 2
		Me.cmbString3.Text = "R%Row Number%"
		AddHandler Me.cmbString3.TextChanged, AddressOf Me.CmbString3TextChanged
		'
		'cmbString6
		'
		Me.cmbString6.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString6.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString6.FormattingEnabled = True
		Me.cmbString6.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString6.Location = New System.Drawing.Point(320, 85)
		Me.cmbString6.MaxLength = 254
		Me.cmbString6.Name = "cmbString6"
		Me.cmbString6.Size = New System.Drawing.Size(130, 21)
		Me.cmbString6.TabIndex = 5
		AddHandler Me.cmbString6.TextChanged, AddressOf Me.CmbString6TextChanged
		'
		'cmbString5
		'
		Me.cmbString5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString5.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString5.FormattingEnabled = True
		Me.cmbString5.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString5.Location = New System.Drawing.Point(163, 85)
		Me.cmbString5.MaxLength = 254
		Me.cmbString5.Name = "cmbString5"
		Me.cmbString5.Size = New System.Drawing.Size(130, 21)
		Me.cmbString5.TabIndex = 4
		AddHandler Me.cmbString5.TextChanged, AddressOf Me.CmbString5TextChanged
		'
		'cmbString4
		'
		Me.cmbString4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.cmbString4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.cmbString4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbString4.FormattingEnabled = True
		Me.cmbString4.Items.AddRange(New Object() {"<Custom Text>", "%Date%", "%Time%", "%Tile Number%", "%Column Number%", "%Row Number%", "%Source Filename%"})
		Me.cmbString4.Location = New System.Drawing.Point(6, 85)
		Me.cmbString4.MaxLength = 254
		Me.cmbString4.Name = "cmbString4"
		Me.cmbString4.Size = New System.Drawing.Size(130, 21)
		Me.cmbString4.TabIndex = 3
		AddHandler Me.cmbString4.TextChanged, AddressOf Me.CmbString4TextChanged
		'
		'grpNaming
		'
		Me.grpNaming.Controls.Add(Me.cmbFormat)
		Me.grpNaming.Controls.Add(Me.lblFormat)
		Me.grpNaming.Controls.Add(Me.lblExample)
		Me.grpNaming.Controls.Add(Me.lblNaming)
		Me.grpNaming.Controls.Add(Me.lblSep3)
		Me.grpNaming.Controls.Add(Me.lblSep4)
		Me.grpNaming.Controls.Add(Me.lblSep2)
		Me.grpNaming.Controls.Add(Me.lblSep1)
		Me.grpNaming.Controls.Add(Me.txtSeparator)
		Me.grpNaming.Controls.Add(Me.cmbString6)
		Me.grpNaming.Controls.Add(Me.lblSeparator)
		Me.grpNaming.Controls.Add(Me.cmbString5)
		Me.grpNaming.Controls.Add(Me.cmbString4)
		Me.grpNaming.Controls.Add(Me.cmbString3)
		Me.grpNaming.Controls.Add(Me.cmbString2)
		Me.grpNaming.Controls.Add(Me.cmbString1)
		Me.grpNaming.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpNaming.Location = New System.Drawing.Point(12, 12)
		Me.grpNaming.Name = "grpNaming"
		Me.grpNaming.Size = New System.Drawing.Size(457, 204)
		Me.grpNaming.TabIndex = 11
		Me.grpNaming.TabStop = False
		Me.grpNaming.Text = "File Naming"
		'
		'cmbFormat
		'
		Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFormat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbFormat.FormattingEnabled = True
		Me.cmbFormat.Items.AddRange(New Object() {"JPEG (.jpg)", "GIF (.gif)", "Bitmap (.bmp)", "PNG (.png)", "TIFF (.tif)", "WMF (.wmf)", "EMF (.emf)"})
		Me.cmbFormat.Location = New System.Drawing.Point(233, 124)
		Me.cmbFormat.MaxDropDownItems = 5
		Me.cmbFormat.Name = "cmbFormat"
		Me.cmbFormat.Size = New System.Drawing.Size(161, 21)
		Me.cmbFormat.TabIndex = 7
		AddHandler Me.cmbFormat.SelectedIndexChanged, AddressOf Me.CmbFormatSelectedIndexChanged
		'
		'lblFormat
		'
		Me.lblFormat.AutoSize = True
		Me.lblFormat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormat.Location = New System.Drawing.Point(163, 127)
		Me.lblFormat.Name = "lblFormat"
		Me.lblFormat.Size = New System.Drawing.Size(64, 13)
		Me.lblFormat.TabIndex = 17
		Me.lblFormat.Text = "File Format:"
		'
		'lblExample
		'
		Me.lblExample.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExample.Location = New System.Drawing.Point(6, 157)
		Me.lblExample.Name = "lblExample"
		Me.lblExample.Size = New System.Drawing.Size(443, 44)
		Me.lblExample.TabIndex = 16
		Me.lblExample.Text = "Example:"
		Me.lblExample.UseMnemonic = False
		'
		'lblNaming
		'
		Me.lblNaming.AutoSize = True
		Me.lblNaming.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNaming.Location = New System.Drawing.Point(6, 17)
		Me.lblNaming.Name = "lblNaming"
		Me.lblNaming.Size = New System.Drawing.Size(301, 13)
		Me.lblNaming.TabIndex = 15
		Me.lblNaming.Text = "Please set the file naming format using the following controls."
		'
		'lblSep3
		'
		Me.lblSep3.AutoSize = True
		Me.lblSep3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSep3.Location = New System.Drawing.Point(142, 88)
		Me.lblSep3.Name = "lblSep3"
		Me.lblSep3.Size = New System.Drawing.Size(15, 13)
		Me.lblSep3.TabIndex = 14
		Me.lblSep3.Text = "+"
		'
		'lblSep4
		'
		Me.lblSep4.AutoSize = True
		Me.lblSep4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSep4.Location = New System.Drawing.Point(299, 88)
		Me.lblSep4.Name = "lblSep4"
		Me.lblSep4.Size = New System.Drawing.Size(15, 13)
		Me.lblSep4.TabIndex = 13
		Me.lblSep4.Text = "+"
		'
		'lblSep2
		'
		Me.lblSep2.AutoSize = True
		Me.lblSep2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSep2.Location = New System.Drawing.Point(299, 45)
		Me.lblSep2.Name = "lblSep2"
		Me.lblSep2.Size = New System.Drawing.Size(15, 13)
		Me.lblSep2.TabIndex = 12
		Me.lblSep2.Text = "+"
		'
		'lblSep1
		'
		Me.lblSep1.AutoSize = True
		Me.lblSep1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSep1.Location = New System.Drawing.Point(142, 45)
		Me.lblSep1.Name = "lblSep1"
		Me.lblSep1.Size = New System.Drawing.Size(15, 13)
		Me.lblSep1.TabIndex = 11
		Me.lblSep1.Text = "+"
		'
		'grpDestination
		'
		Me.grpDestination.Controls.Add(Me.lblDestination)
		Me.grpDestination.Controls.Add(Me.btnDestination)
		Me.grpDestination.Controls.Add(Me.txtDestination)
		Me.grpDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpDestination.Location = New System.Drawing.Point(12, 222)
		Me.grpDestination.Name = "grpDestination"
		Me.grpDestination.Size = New System.Drawing.Size(456, 84)
		Me.grpDestination.TabIndex = 12
		Me.grpDestination.TabStop = False
		Me.grpDestination.Text = "Destination Path"
		'
		'lblDestination
		'
		Me.lblDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDestination.Location = New System.Drawing.Point(6, 17)
		Me.lblDestination.Name = "lblDestination"
		Me.lblDestination.Size = New System.Drawing.Size(443, 33)
		Me.lblDestination.TabIndex = 13
		Me.lblDestination.Text = "Please enter the destination path manually or use the Browse button to locate the" & _
			" destination directory."
		'
		'btnDestination
		'
		Me.btnDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnDestination.Location = New System.Drawing.Point(388, 51)
		Me.btnDestination.Name = "btnDestination"
		Me.btnDestination.Size = New System.Drawing.Size(61, 22)
		Me.btnDestination.TabIndex = 9
		Me.btnDestination.Text = "Browse..."
		Me.btnDestination.UseVisualStyleBackColor = True
		AddHandler Me.btnDestination.Click, AddressOf Me.BtnDestinationClick
		'
		'txtDestination
		'
		Me.txtDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDestination.Location = New System.Drawing.Point(6, 53)
		Me.txtDestination.Name = "txtDestination"
		Me.txtDestination.Size = New System.Drawing.Size(376, 20)
		Me.txtDestination.TabIndex = 8
		'
		'dirDestination
		'
		Me.dirDestination.Description = "Select the destination directory"
		Me.dirDestination.SelectedPath = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
		'
		'btnMore
		'
		Me.btnMore.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnMore.Location = New System.Drawing.Point(245, 312)
		Me.btnMore.Name = "btnMore"
		Me.btnMore.Size = New System.Drawing.Size(108, 22)
		Me.btnMore.TabIndex = 13
		Me.btnMore.Text = "[ &More Options ]"
		Me.btnMore.UseVisualStyleBackColor = True
		AddHandler Me.btnMore.Click, AddressOf Me.BtnMoreClick
		'
		'frmOutput
		'
		Me.AcceptButton = Me.btnSplit
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Beige
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(481, 340)
		Me.Controls.Add(Me.btnMore)
		Me.Controls.Add(Me.grpDestination)
		Me.Controls.Add(Me.btnSplit)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.grpNaming)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.Name = "frmOutput"
		Me.Text = "Output Parameters"
		AddHandler Activated, AddressOf Me.FrmOutputActivated
		AddHandler FormClosing, AddressOf Me.FrmOutputFormClosing
		AddHandler Load, AddressOf Me.FrmOutputLoad
		Me.grpNaming.ResumeLayout(false)
		Me.grpNaming.PerformLayout
		Me.grpDestination.ResumeLayout(false)
		Me.grpDestination.PerformLayout
		Me.ResumeLayout(false)
	End Sub
	Private btnDestination As System.Windows.Forms.Button
	Private txtDestination As System.Windows.Forms.TextBox
	Private dirDestination As System.Windows.Forms.FolderBrowserDialog
	Private txtSeparator As System.Windows.Forms.TextBox
	Private lblSeparator As System.Windows.Forms.Label
	Private btnSplit As System.Windows.Forms.Button
	Private btnCancel As System.Windows.Forms.Button
	Private lblNaming As System.Windows.Forms.Label
	Private lblExample As System.Windows.Forms.Label
	Private lblDestination As System.Windows.Forms.Label
	Private lblFormat As System.Windows.Forms.Label
	Private cmbFormat As System.Windows.Forms.ComboBox
	Private grpNaming As System.Windows.Forms.GroupBox
	Private cmbString1 As System.Windows.Forms.ComboBox
	Private cmbString2 As System.Windows.Forms.ComboBox
	Private cmbString3 As System.Windows.Forms.ComboBox
	Private cmbString6 As System.Windows.Forms.ComboBox
	Private cmbString5 As System.Windows.Forms.ComboBox
	Private cmbString4 As System.Windows.Forms.ComboBox
	Private lblSep3 As System.Windows.Forms.Label
	Private lblSep4 As System.Windows.Forms.Label
	Private lblSep2 As System.Windows.Forms.Label
	Private lblSep1 As System.Windows.Forms.Label
	Private grpDestination As System.Windows.Forms.GroupBox
	Private btnMore As System.Windows.Forms.Button
End Class
