<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMore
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
	Private numSpacing As System.Windows.Forms.NumericUpDown
	Private lblPx As System.Windows.Forms.Label
	Private lblSpacing As System.Windows.Forms.Label
	Private txtHTML As System.Windows.Forms.TextBox
	Private tipMore As System.Windows.Forms.ToolTip
	Private chkSwap As System.Windows.Forms.CheckBox
	Private chkHTML As System.Windows.Forms.CheckBox
	Private btnOK As System.Windows.Forms.Button
	Private btnClose As System.Windows.Forms.Button
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMore))
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.chkSwap = New System.Windows.Forms.CheckBox
		Me.chkHTML = New System.Windows.Forms.CheckBox
		Me.tipMore = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtHTML = New System.Windows.Forms.TextBox
		Me.lblSpacing = New System.Windows.Forms.Label
		Me.lblPx = New System.Windows.Forms.Label
		Me.numSpacing = New System.Windows.Forms.NumericUpDown
		CType(Me.numSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.Location = New System.Drawing.Point(12, 120)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(106, 21)
		Me.btnClose.TabIndex = 6
		Me.btnClose.Text = "[ &Close ]"
		Me.btnClose.UseVisualStyleBackColor = True
		AddHandler Me.btnClose.Click, AddressOf Me.BtnCloseClick
		'
		'btnOK
		'
		Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOK.Location = New System.Drawing.Point(124, 120)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(106, 21)
		Me.btnOK.TabIndex = 7
		Me.btnOK.Text = "[ &Ok ]"
		Me.btnOK.UseVisualStyleBackColor = True
		AddHandler Me.btnOK.Click, AddressOf Me.BtnOKClick
		'
		'chkSwap
		'
		Me.chkSwap.AutoSize = True
		Me.chkSwap.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSwap.Location = New System.Drawing.Point(12, 12)
		Me.chkSwap.Name = "chkSwap"
		Me.chkSwap.Size = New System.Drawing.Size(131, 17)
		Me.chkSwap.TabIndex = 0
		Me.chkSwap.Tag = ""
		Me.chkSwap.Text = "Swap saving order"
		Me.tipMore.SetToolTip(Me.chkSwap, "Check if you wish to save the tiles by rows instead of columns.")
		Me.chkSwap.UseVisualStyleBackColor = True
		'
		'chkHTML
		'
		Me.chkHTML.AutoSize = True
		Me.chkHTML.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHTML.Location = New System.Drawing.Point(12, 35)
		Me.chkHTML.Name = "chkHTML"
		Me.chkHTML.Size = New System.Drawing.Size(164, 17)
		Me.chkHTML.TabIndex = 1
		Me.chkHTML.Text = "Generate HTML <table>"
		Me.tipMore.SetToolTip(Me.chkHTML, "Check if you wish to generate an HTML table with your tiles." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The new HTML file will be saved in the same direct" & _
						"ory with the tiles")
		Me.chkHTML.UseVisualStyleBackColor = True
		AddHandler Me.chkHTML.CheckedChanged, AddressOf Me.ChkHTMLCheckedChanged
		'
		'tipMore
		'
		Me.tipMore.IsBalloon = True
		'
		'txtHTML
		'
		Me.txtHTML.Enabled = False
		Me.txtHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHTML.Location = New System.Drawing.Point(29, 58)
		Me.txtHTML.Name = "txtHTML"
		Me.txtHTML.Size = New System.Drawing.Size(197, 20)
		Me.txtHTML.TabIndex = 2
		Me.txtHTML.Text = "tiles.htm"
		Me.tipMore.SetToolTip(Me.txtHTML, "HTML Filename")
		'
		'lblSpacing
		'
		Me.lblSpacing.AutoSize = True
		Me.lblSpacing.Enabled = False
		Me.lblSpacing.Location = New System.Drawing.Point(29, 87)
		Me.lblSpacing.Name = "lblSpacing"
		Me.lblSpacing.Size = New System.Drawing.Size(49, 13)
		Me.lblSpacing.TabIndex = 3
		Me.lblSpacing.Text = "Spacing:"
		'
		'lblPx
		'
		Me.lblPx.AutoSize = True
		Me.lblPx.Enabled = False
		Me.lblPx.Location = New System.Drawing.Point(120, 87)
		Me.lblPx.Name = "lblPx"
		Me.lblPx.Size = New System.Drawing.Size(39, 13)
		Me.lblPx.TabIndex = 5
		Me.lblPx.Text = "(pixels)"
		'
		'numSpacing
		'
		Me.numSpacing.Enabled = False
		Me.numSpacing.Location = New System.Drawing.Point(75, 85)
		Me.numSpacing.Name = "numSpacing"
		Me.numSpacing.Size = New System.Drawing.Size(39, 20)
		Me.numSpacing.TabIndex = 4
		'
		'frmMore
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(238, 145)
		Me.Controls.Add(Me.numSpacing)
		Me.Controls.Add(Me.lblPx)
		Me.Controls.Add(Me.lblSpacing)
		Me.Controls.Add(Me.txtHTML)
		Me.Controls.Add(Me.chkHTML)
		Me.Controls.Add(Me.chkSwap)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnClose)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "frmMore"
		Me.Text = "Additional Output Parameters"
		CType(Me.numSpacing, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
