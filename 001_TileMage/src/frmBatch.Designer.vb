<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatch
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	Private lblFileCount As System.Windows.Forms.Label
	Private lblDescription As System.Windows.Forms.Label
	Private lblTitle As System.Windows.Forms.Label
	Private btnCancel As System.Windows.Forms.Button
	Private barProgress As System.Windows.Forms.ProgressBar
	Private bgwSplit As System.ComponentModel.BackgroundWorker
	Private lblTile As System.Windows.Forms.Label
	Private lblFile As System.Windows.Forms.Label
	Private lblPath As System.Windows.Forms.Label
	Private lblProgress As System.Windows.Forms.Label
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatch))
		Me.lblProgress = New System.Windows.Forms.Label()
		Me.lblPath = New System.Windows.Forms.Label()
		Me.lblFile = New System.Windows.Forms.Label()
		Me.lblTile = New System.Windows.Forms.Label()
		Me.bgwSplit = New System.ComponentModel.BackgroundWorker()
		Me.barProgress = New System.Windows.Forms.ProgressBar()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.lblTitle = New System.Windows.Forms.Label()
		Me.lblDescription = New System.Windows.Forms.Label()
		Me.lblFileCount = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lblProgress
		'
		Me.lblProgress.AutoEllipsis = True
		Me.lblProgress.AutoSize = True
		Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProgress.Location = New System.Drawing.Point(96, 77)
		Me.lblProgress.Name = "lblProgress"
		Me.lblProgress.Size = New System.Drawing.Size(94, 13)
		Me.lblProgress.TabIndex = 19
		Me.lblProgress.Text = "Completed: 0%"
		Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblPath
		'
		Me.lblPath.Location = New System.Drawing.Point(18, 135)
		Me.lblPath.Name = "lblPath"
		Me.lblPath.Size = New System.Drawing.Size(256, 39)
		Me.lblPath.TabIndex = 18
		Me.lblPath.Text = "Output Path:"
		'
		'lblFile
		'
		Me.lblFile.Location = New System.Drawing.Point(18, 184)
		Me.lblFile.Name = "lblFile"
		Me.lblFile.Size = New System.Drawing.Size(256, 39)
		Me.lblFile.TabIndex = 17
		Me.lblFile.Text = "Current File:"
		'
		'lblTile
		'
		Me.lblTile.AutoEllipsis = True
		Me.lblTile.AutoSize = True
		Me.lblTile.Location = New System.Drawing.Point(197, 103)
		Me.lblTile.Name = "lblTile"
		Me.lblTile.Size = New System.Drawing.Size(47, 13)
		Me.lblTile.TabIndex = 16
		Me.lblTile.Text = "Tile: 0/0"
		'
		'bgwSplit
		'
		Me.bgwSplit.WorkerReportsProgress = True
		Me.bgwSplit.WorkerSupportsCancellation = True
		AddHandler Me.bgwSplit.DoWork, AddressOf Me.BgwSplitDoWork
		AddHandler Me.bgwSplit.RunWorkerCompleted, AddressOf Me.BgwSplitRunWorkerCompleted
		AddHandler Me.bgwSplit.ProgressChanged, AddressOf Me.BgwSplitProgressChanged
		'
		'barProgress
		'
		Me.barProgress.ForeColor = System.Drawing.Color.White
		Me.barProgress.Location = New System.Drawing.Point(18, 58)
		Me.barProgress.Name = "barProgress"
		Me.barProgress.Size = New System.Drawing.Size(256, 16)
		Me.barProgress.Step = 1
		Me.barProgress.TabIndex = 13
		'
		'btnCancel
		'
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.btnCancel.Location = New System.Drawing.Point(94, 235)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(105, 22)
		Me.btnCancel.TabIndex = 10
		Me.btnCancel.Text = "[ Cancel ]"
		Me.btnCancel.UseVisualStyleBackColor = True
		AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.Location = New System.Drawing.Point(94, 9)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(105, 23)
		Me.lblTitle.TabIndex = 12
		Me.lblTitle.Text = "Please Wait"
		Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblDescription
		'
		Me.lblDescription.AutoSize = True
		Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.Location = New System.Drawing.Point(31, 32)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.Size = New System.Drawing.Size(228, 14)
		Me.lblDescription.TabIndex = 11
		Me.lblDescription.Text = "The program is now generating the tiles"
		'
		'lblFileCount
		'
		Me.lblFileCount.AutoEllipsis = True
		Me.lblFileCount.AutoSize = True
		Me.lblFileCount.Location = New System.Drawing.Point(31, 103)
		Me.lblFileCount.Name = "lblFileCount"
		Me.lblFileCount.Size = New System.Drawing.Size(46, 13)
		Me.lblFileCount.TabIndex = 20
		Me.lblFileCount.Text = "File: 0/0"
		'
		'frmBatch
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Beige
		Me.ClientSize = New System.Drawing.Size(292, 267)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblFileCount)
		Me.Controls.Add(Me.lblProgress)
		Me.Controls.Add(Me.lblPath)
		Me.Controls.Add(Me.lblFile)
		Me.Controls.Add(Me.lblTile)
		Me.Controls.Add(Me.barProgress)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.lblDescription)
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBatch"
		Me.Text = "TileMage"
		AddHandler Me.Shown, AddressOf Me.FrmBatchShown
		AddHandler Me.FormClosing, AddressOf Me.FrmBatchFormClosing
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
