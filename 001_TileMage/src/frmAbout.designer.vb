Partial Class frmAbout
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.lblCreatedBy = New System.Windows.Forms.Label
		Me.lblAka = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lblEmail = New System.Windows.Forms.Label
		Me.lnkEMail = New System.Windows.Forms.LinkLabel
		Me.btnClose = New System.Windows.Forms.Button
		Me.imgIcon = New System.Windows.Forms.PictureBox
		CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.DarkOrange
		Me.lblTitle.Location = New System.Drawing.Point(45, 5)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(154, 42)
		Me.lblTitle.TabIndex = 0
		Me.lblTitle.Text = "TileMage"
		'
		'lblDescription
		'
		Me.lblDescription.AutoSize = True
		Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.Color.Orange
		Me.lblDescription.Location = New System.Drawing.Point(57, 47)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.Size = New System.Drawing.Size(129, 23)
		Me.lblDescription.TabIndex = 1
		Me.lblDescription.Text = "Image Splitter"
		'
		'lblCreatedBy
		'
		Me.lblCreatedBy.AutoSize = True
		Me.lblCreatedBy.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCreatedBy.Location = New System.Drawing.Point(12, 111)
		Me.lblCreatedBy.Name = "lblCreatedBy"
		Me.lblCreatedBy.Size = New System.Drawing.Size(174, 18)
		Me.lblCreatedBy.TabIndex = 2
		Me.lblCreatedBy.Text = "Created by: Sam Harlow"
		'
		'lblAka
		'
		Me.lblAka.AutoSize = True
		Me.lblAka.Location = New System.Drawing.Point(82, 129)
		Me.lblAka.Name = "lblAka"
		Me.lblAka.Size = New System.Drawing.Size(177, 13)
		Me.lblAka.TabIndex = 3
		Me.lblAka.Text = "aka: ""pixelsam"" / ""maple"" / ""mapla"""
		'
		'lblVersion
		'
		Me.lblVersion.AutoSize = True
		Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.Location = New System.Drawing.Point(12, 151)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(60, 18)
		Me.lblVersion.TabIndex = 4
		Me.lblVersion.Text = "Version:"
		'
		'lblEmail
		'
		Me.lblEmail.AutoSize = True
		Me.lblEmail.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmail.Location = New System.Drawing.Point(12, 191)
		Me.lblEmail.Name = "lblEmail"
		Me.lblEmail.Size = New System.Drawing.Size(45, 18)
		Me.lblEmail.TabIndex = 5
		Me.lblEmail.Text = "eMail:"
		'
		'lnkEMail
		'
		Me.lnkEMail.AutoSize = True
		Me.lnkEMail.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lnkEMail.Location = New System.Drawing.Point(57, 191)
		Me.lnkEMail.Name = "lnkEMail"
		Me.lnkEMail.Size = New System.Drawing.Size(186, 18)
		Me.lnkEMail.TabIndex = 6
		Me.lnkEMail.TabStop = True
		Me.lnkEMail.Text = "info@mail.example"
		AddHandler Me.lnkEMail.LinkClicked, AddressOf Me.LnkEMailLinkClicked
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.Location = New System.Drawing.Point(174, 232)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(106, 21)
		Me.btnClose.TabIndex = 7
		Me.btnClose.Text = "[ &Close ]"
		Me.btnClose.UseVisualStyleBackColor = True
		AddHandler Me.btnClose.Click, AddressOf Me.BtnCloseClick
		'
		'imgIcon
		'
		Me.imgIcon.Image = CType(resources.GetObject("imgIcon.Image"), System.Drawing.Image)
		Me.imgIcon.Location = New System.Drawing.Point(232, 12)
		Me.imgIcon.Name = "imgIcon"
		Me.imgIcon.Size = New System.Drawing.Size(48, 49)
		Me.imgIcon.TabIndex = 8
		Me.imgIcon.TabStop = False
		'
		'frmAbout
		'
		Me.AcceptButton = Me.btnClose
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Beige
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(292, 265)
		Me.Controls.Add(Me.imgIcon)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.lnkEMail)
		Me.Controls.Add(Me.lblEmail)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblAka)
		Me.Controls.Add(Me.lblCreatedBy)
		Me.Controls.Add(Me.lblDescription)
		Me.Controls.Add(Me.lblTitle)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.Text = "About"
		CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private btnClose As System.Windows.Forms.Button
	Private lblVersion As System.Windows.Forms.Label
	Private lblTitle As System.Windows.Forms.Label
	Private lnkEMail As System.Windows.Forms.LinkLabel
	Private lblEmail As System.Windows.Forms.Label
	Private lblDescription As System.Windows.Forms.Label
	Private lblAka As System.Windows.Forms.Label
	Private lblCreatedBy As System.Windows.Forms.Label
	Private imgIcon As System.Windows.Forms.PictureBox
	
End Class
