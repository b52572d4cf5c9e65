' Gathers the output settings for splitting images into tiles: a destination folder, a file-name
' pattern built from up to six combo boxes joined by a separator, and an image format. It shows a
' live example name as these change. The caller fills the public fields before showing the form,
' and each activation recomputes the tile count and the example. Split checks the folder and the
' example length, then opens a single-image or folder-batch dialog depending on
' QuickHelper.flagMode. The dialog gets the pattern, the extension and the bSwap, bHTML, sHTMLFile
' and iSpacing options, which the More dialog also receives.
Imports TMHelper

Public Class frmOutput
	Public numColumns As Integer
	Public numRows As Integer
	''' <summary>
	''' Set to numColumns * numRows on each activation, for example 4 columns by 3 rows gives 12,
	''' and only used to fill the example name.
	''' </summary>
	Public numTiles As Integer
	Public sSourceImage As String
	Public sSourcePath As String
	Public sSourceImages() As String
	Public imgSource As System.Drawing.Image
	Public iTileWidth As Integer
	Public iTileHeight As Integer
	Public bSwap As Boolean
	Public bHTML As Boolean
	Public sHTMLFile As String
	Public iSpacing As Integer
	
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub
	Public Sub FrmOutputLoad(ByVal sender As Object, ByVal e As System.EventArgs)
		cmbFormat.SelectedIndex = 0
	End Sub
	''' <summary>
	''' A close while visible is cancelled and becomes a hide; once hidden, the close goes ahead and
	''' shows the owner, unless the owner is already gone, as when the program quits.
	''' </summary>
	Public Sub FrmOutputFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
		If Not Me.Visible Then
			e.Cancel = False
			Me.Owner?.Show()
		Else
			e.Cancel = True
			BtnCancelClick(Me,Nothing)
		End If
	End Sub
	
	Public Sub BtnSplitClick(ByVal sender As Object, ByVal e As System.EventArgs)
		If txtDestination.Text = "" Then
			MsgBox("Please choose a valid destination directory", , "TM Error")
			Exit Sub
		End If
		
		Dim sDirectory As New System.IO.DirectoryInfo(txtDestination.Text)
		' The trailing backslash is kept when the path is three characters or shorter, so a drive
		' root such as "C:\" stays intact.
		If txtDestination.Text.EndsWith("\") and txtDestination.Text.length > 3 Then
			txtDestination.Text = txtDestination.Text.TrimEnd("\"c)
		End If
		
		If Not sDirectory.exists Then
			MsgBox("Please choose a valid destination directory",,"TM Error")
			Exit Sub
		End If
		
		' Without a tile number, or both a column and a row number, tiles would share one name, so
		' the separator and a tile number are appended.
		If Not _sFormat.Contains("%Tile Number%") And Not (_sFormat.Contains("%Column Number%") And _sFormat.Contains("%Row Number%")) Then
			_sFormat &= txtSeparator.text & "%Tile Number%"
		End If
		
		' Position 10 skips the nine-character "Example: " prefix that EvaluateExample writes,
		' leaving just the sample file name.
		Dim example As String = Mid(lblExample.Text, 10)
		If example.Length > 254 Or example.Length <= 0 Then
		MsgBox("File name length must be within range (1-254 characters)", , "TM Error")
			Exit Sub
		End If
		
		' = Instantiation =
		If QuickHelper.flagMode = QuickHelper.SourceMode.SingleImage Then
			Dim frmSplit As New frmSplit(imgSource, txtDestination.Text, _sFormat, _sFileExtension, numColumns, numRows, _
			                             iTileWidth, iTileHeight)
			frmSplit.frmOutput = Me
			frmSplit.bSwap = bSwap
			frmSplit.bHTML = bHTML
			frmSplit.sHTMLFile = sHTMLFile
			frmSplit.iSpacing = iSpacing
			
			frmSplit.ShowDialog()
			' A form shown with ShowDialog is not disposed when it closes, so it is released here.
			frmSplit.Dispose()
			
		ElseIf QuickHelper.flagMode = QuickHelper.SourceMode.FolderBatch Then
			Dim frmBatch As New frmBatch(sSourcePath, sSourceImages, txtDestination.Text, _sFormat, _sFileExtension, _
			                             numColumns, numRows)
			frmBatch.frmOutput = Me
			frmBatch.bSwap = bSwap
			frmBatch.bHTML = bHTML
			frmBatch.sHTMLFile = sHTMLFile
			frmBatch.iSpacing = iSpacing
			
			frmBatch.ShowDialog()
			frmBatch.Dispose()
		End If
		
	End Sub
	
	Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
		' Show the parent form, since we're closing this form
		Me.Owner.Show()
		Me.Hide()
	End Sub
	
	Public Sub BtnDestinationClick(ByVal sender As Object, ByVal e As System.EventArgs)
		' Show the folder dialog, then set the text to display the selected path
		If dirDestination.ShowDialog() = DialogResult.OK Then
			txtDestination.Text = dirDestination.SelectedPath
		End If
	End Sub

	Public Sub BtnMoreClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim frmMore As New frmMore(bSwap, bHTML, sHTMLFile, iSpacing)
		frmMore.frmOutput = Me
		
		frmMore.ShowDialog()
		frmMore.Dispose()
	End Sub
	
	Private Sub EvaluateExample()
		' This method is used to migrate all the comboboxes and whatnot into 1 format string
		' then it appends the file extension on it and assigns it to the label
		
		Dim sSeparator As String = txtSeparator.Text
		_sFormat = ""
		' A separator is added only before a part when text already precedes it. Parts "A", "" and
		' "B" with "_" give "A_B".
		If cmbString1.Text <> "" Then _sFormat = cmbString1.Text
		If cmbString2.Text <> "" Then
			If _sFormat.Length > 0 Then _sFormat &= sSeparator
			_sFormat &= cmbString2.Text
		End If
		If cmbString3.Text <> "" Then
			If _sFormat.Length > 0 Then _sFormat &= sSeparator
			_sFormat &= cmbString3.Text
		End If
		If cmbString4.Text <> "" Then
			If _sFormat.Length > 0 Then _sFormat &= sSeparator
			_sFormat &= cmbString4.Text
		End If
		If cmbString5.Text <> "" Then
			If _sFormat.Length > 0 Then _sFormat &= sSeparator
			_sFormat &= cmbString5.Text
		End If
		If cmbString6.Text <> "" Then
			If _sFormat.Length > 0 Then _sFormat &= sSeparator
			_sFormat &= cmbString6.Text
		End If
		
		' Takes up to three characters after the first dot. "Bitmap (*.bmp)" gives "bmp". Text
		' with no dot yields its first three characters.
		_sFileExtension = mid(cmbFormat.Text, inStr(cmbFormat.Text,".")+1,3)
		' Only the source name is substituted into the stored pattern. The other placeholders stay
		' in _sFormat for the split dialogs to fill in.
		_sFormat = replace(_sFormat,"%Source Filename%",sSourceImage)
		
		Dim example As String = _sFormat & "." & _sFileExtension
		
		example = Replace(example,"%Date%",Now.ToShortDateString)
		example = Replace(example,"%Time%",Now.ToShortTimeString)
		' The example shows the totals, so a 4 by 3 grid displays tile 12, column 4 and row 3.
		example = Replace(example,"%Tile Number%",numTiles.toString)
		example = Replace(example,"%Column Number%",numColumns.toString)
		example = Replace(example,"%Row Number%",numRows.toString)
		
		' Removes characters Windows forbids in file names, including slashes that a short date
		' may contain. This affects the example only.
		example = System.Text.RegularExpressions.Regex.Replace(example, "[\\\/\?\*|:""'<>]", "")
		lblExample.Text = "Example: " & example
		
	End Sub
	''' <summary>
	''' Runs on every activation, so field values set while the form was hidden are reflected.
	''' </summary>
	Public Sub FrmOutputActivated(ByVal sender As Object, ByVal e As System.EventArgs)
		numTiles = numColumns * numRows
		EvaluateExample
	End Sub

	Public Sub CmbString1TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub CmbString2TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub CmbString3TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub CmbString4TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub CmbString5TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub CmbString6TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	Public Sub TxtSeparatorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	
	Public Sub CmbFormatSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		EvaluateExample
	End Sub
	
	''' <summary>
	''' Holds the joined pattern that Split hands to the dialogs. EvaluateExample rebuilds it on
	''' every text or format change.
	''' </summary>
	Private _sFormat As String
	Private _sFileExtension As String
	
End Class
