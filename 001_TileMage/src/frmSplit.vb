' Cuts a source image into a grid of equal-sized tiles on a BackgroundWorker, saving each tile as
' its own file and, if asked, writing an HTML table that reassembles them. The constructor fixes
' the output format, the encoder settings and the grid size. Showing the form starts the worker.
' For each tile the worker first invokes UpdateInfo on the UI thread, which builds the tile's file
' name into _sCurrentFile, and then calls GenerateTile, which saves under that name. So UpdateInfo
' must always run before GenerateTile. The shared counter fields carry the current column, row and
' tile between these methods.
Imports System.Text.RegularExpressions
Imports System.IO
Imports TMHelper

Public Class frmSplit
	Dim _sHTML As String
	Dim _imgSource As Image
	Dim _extFileExtension As Imaging.ImageFormat
	
	Dim _iTotalColumns As Integer
	Dim _iCurrentColumn As Integer
	Dim _iTotalRows As Integer
	Dim _iCurrentRow As Integer
	Dim _iTotalTiles As Integer
	Dim _iCurrentTile As Integer

	Dim _iTileWidth As Integer
	Dim _iTileHeight As Integer

	Dim _sFileNameFormat As String
	Dim _sFileExtension As String
	Dim _sOutputPath As String
	Dim _sCurrentFile As String

	''' <summary>
	''' Only used when _bEncoder is set and the format is not GIF. In that case the tile is saved
	''' through this codec with the single parameter in _cdcParams.
	''' </summary>
	Dim _cdcEncoder As Imaging.ImageCodecInfo
	Dim _cdcParams As New Imaging.EncoderParameters(1)
	Dim _bEncoder As Boolean = False

	Public frmOutput As frmOutput
	Public bSwap As Boolean
	Public bHTML As Boolean
	Public sHTMLFile As String
	Public iSpacing As Integer

	Private Delegate Sub refUpdateInfo()

	Public Sub New(imgSource As Image, sOutputPath As String, sFileNameFormat As String, sFileExtension As String, iTotalColumns As Integer, iTotalRows As Integer, iTileWidth As Integer, iTileHeight As Integer)

		Me.InitializeComponent()

		Dim cdcEncoders As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageEncoders

		_imgSource = imgSource
		_sOutputPath = sOutputPath
		_sFileNameFormat = sFileNameFormat
		_sFileExtension = sFileExtension
		' Extensions not listed here leave _extFileExtension as Nothing and _bEncoder False. PNG,
		' BMP, WMF and EMF are saved by format alone with no encoder parameters.
		Select Case sFileExtension
			Case "jpg", "jpeg"
				_extFileExtension = Imaging.ImageFormat.Jpeg
				For Each e As Imaging.ImageCodecInfo In cdcEncoders
					If e.MimeType = "image/jpeg" Then
						_cdcEncoder = e
						Exit For
					End If
				Next
				' JPEG tiles are written at quality 100.
				_cdcParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 100L)
				_bEncoder = True
			Case "gif"
				_extFileExtension = Imaging.ImageFormat.Gif
				' GIF sets _bEncoder only so GenerateTile takes its palette-reduction branch. No
				' codec is looked up for GIF.
				_bEncoder = True
			Case "bmp"
				_extFileExtension = Imaging.ImageFormat.Bmp
			Case "tif", "tiff"
				_extFileExtension = Imaging.ImageFormat.Tiff
				For Each e As Imaging.ImageCodecInfo In cdcEncoders
					If e.MimeType = "image/tiff" Then
						_cdcEncoder = e
						Exit For
					End If
				Next
				_cdcParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, CLng(Imaging.EncoderValue.CompressionLZW))
				_bEncoder = True
			Case "png"
				_extFileExtension = Imaging.ImageFormat.Png
			Case "wmf"
				_extFileExtension = Imaging.ImageFormat.Wmf
			Case "emf"
				_extFileExtension = Imaging.ImageFormat.Emf
		End Select

		_iTotalColumns = iTotalColumns
		_iTotalRows = iTotalRows
		_iTileWidth = iTileWidth
		_iTileHeight = iTileHeight

		' A 4-column by 3-row grid gives 12 tiles. This total is both the progress bar maximum and
		' the divisor for the percentage.
		_iTotalTiles = iTotalColumns * iTotalRows
	End Sub

	Public Sub FrmSplitShown(ByVal sender As Object, ByVal e As System.EventArgs)

		Me.barProgress.Maximum = _iTotalTiles

		bgwSplit.RunWorkerAsync()
	End Sub

	''' <summary>
	''' The result depends on the current tile, column and row fields, so callers set those before
	''' calling. _sCurrentFile is also assigned here, and GenerateTile reads it afterwards.
	''' </summary>
	Private Function GenerateFileName() As String
		_sCurrentFile = _sFileNameFormat
		_sCurrentFile = Replace(_sCurrentFile, "%Tile Number%", _iCurrentTile.ToString)
		_sCurrentFile = Replace(_sCurrentFile, "%Column Number%", _iCurrentColumn.ToString)
		_sCurrentFile = Replace(_sCurrentFile, "%Row Number%", _iCurrentRow.ToString)
		_sCurrentFile = _sCurrentFile & "." & _sFileExtension

		' This strips path and reserved characters, including any slashes the %Date% substitution
		' brought in. For example, "12/31/2020_1.png" becomes "12312020_1.png".
		_sCurrentFile = Regex.Replace(_sCurrentFile, "[\\\/\?\*|:""'<>]", "")
		
		' Names are capped at 255 characters. The cut applies after the extension is added, so a
		' very long name can lose its extension.
		If _sCurrentFile.Length > 255 Then
			_sCurrentFile = _sCurrentFile.Remove(255)
		End If

		Return _sCurrentFile
	End Function

	''' <summary>
	''' Column and Row are zero-based. With 64×64 tiles, column 2 row 1 copies the source rectangle
	''' starting at (128, 64).
	''' </summary>
	Private Sub GenerateTile(Column As Integer, Row As Integer)
		Dim imgSourceClone As New Bitmap(_imgSource)
		Dim imgTile As New Bitmap(_iTileWidth, _iTileHeight)
		Dim rectOld As Rectangle = New Rectangle(Column * _iTileWidth, Row * _iTileHeight, _iTileWidth, _iTileHeight)

		Dim gphDraw As Graphics = Graphics.FromImage(imgTile)

		' The tile takes the source DPI so it keeps the same physical size. Sources that report
		' zero resolution keep the bitmap default.
		If _imgSource.HorizontalResolution > 0 AndAlso _imgSource.VerticalResolution > 0 Then imgTile.SetResolution(_imgSource.HorizontalResolution, _imgSource.VerticalResolution)
		gphDraw.PageUnit = GraphicsUnit.Pixel

		Dim imgPart As Bitmap = imgSourceClone.Clone(rectOld, _imgSource.PixelFormat)
		gphDraw.DrawImage(imgPart, 0, 0)
		imgPart.Dispose()

		If _bEncoder Then
			If _extFileExtension Is Imaging.ImageFormat.Gif Then
				Dim octTree As ColorOctree = QuickHelper.BuildTree(imgTile)
				' Leaves are reduced while more than 256 remain, so the palette built next fits
				' the 256-colour limit of GIF.
				While (octTree.CountLeaves > 256)
					octTree.ReduceMinimal(CULng(imgTile.Width * imgTile.Height))
				End While
				Dim imgIndexed As Bitmap = QuickHelper.MatchPalette(octTree, imgTile, octTree.GeneratePalette(256))

				imgIndexed.Save(Me._sOutputPath & IO.Path.DirectorySeparatorChar & Me._sCurrentFile, _extFileExtension)
				imgIndexed.Dispose()
			Else
				imgTile.Save(_sOutputPath & IO.Path.DirectorySeparatorChar & _sCurrentFile, _cdcEncoder, _cdcParams)
			End If
		Else
			imgTile.Save(_sOutputPath & IO.Path.DirectorySeparatorChar & _sCurrentFile, _extFileExtension)
		End If

		imgSourceClone.Dispose()
		imgTile.Dispose()
		gphDraw.Dispose()
	End Sub
	
	''' <summary>
	''' Confirming only sets the cancellation flag. The worker checks it before each tile, so the
	''' tile in progress still finishes.
	''' </summary>
	Public Sub BtnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Response As DialogResult
		Response = MsgBox("Are you sure you want to cancel the tile generation process?", MsgBoxStyle.YesNo, "TileMage")
		If Response = DialogResult.Yes Then			
			If bgwSplit.IsBusy Then
				bgwSplit.CancelAsync
			End If
		End If		
	End Sub

	''' <summary>
	''' FileMode.Create truncates an existing file, so the HTML file is fully rewritten each run.
	''' </summary>
	Private Sub SaveHTML(sHTML As String)
		Dim fsrOut As New FileStream(Me._sOutputPath & IO.Path.DirectorySeparatorChar & Me.sHTMLFile, FileMode.Create, FileAccess.Write)
		Dim srwOut As New StreamWriter(fsrOut)
		srwOut.BaseStream.Seek(0, SeekOrigin.End)
		srwOut.Write(sHTML)
		srwOut.Close()
	End Sub

	Private Function PaletteColors(imgSrc As Bitmap) As Bitmap
		Dim octTree As New ColorOctree

		For y As Integer = 0 To imgSrc.Height - 1
			For x As Integer = 0 To imgSrc.Width - 1
				octTree.AddPixel(imgSrc.GetPixel(x, y), 6)
			Next
		Next

		Return imgSrc
	End Function

	'Start the generation process
	Public Sub BgwSplitDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
		Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

		' Date and time are substituted once before any tile is made, so every file in a run
		' shares the same stamp.
		_sFileNameFormat = Replace(_sFileNameFormat, "%Date%", Now.ToShortDateString)
		_sFileNameFormat = Replace(_sFileNameFormat, "%Time%", Now.ToShortTimeString)

		If bHTML Then
			_sHTML = "<table cellPadding=""0"" cellSpacing=""" & iSpacing & """>" & vbCrLf			
		End If

		' Tile numbers start at 1, while GenerateTile takes zero-based indices. This is why the
		' calls below subtract 1.
		_iCurrentTile = 1

		' With bSwap, tiles are numbered row by row. Without it they are numbered column by
		' column, so tile 2 is the second tile down the first column.
		If bSwap Then		
			For _iCurrentRow = 1 To _iTotalRows
				If bHTML Then _sHTML = _sHTML & vbTab & "<tr>" & vbCrLf
				For _iCurrentColumn = 1 To _iTotalColumns
					If bHTML Then _sHTML = _sHTML & vbTab & vbTab & "<td>"
					If worker.CancellationPending Then
						e.Cancel = True
						Exit Sub
					Else
						' Invoke runs synchronously on the UI thread. UpdateInfo therefore sets
						' _sCurrentFile before GenerateTile uses it.
						Me.Invoke(New refUpdateInfo(AddressOf UpdateInfo))
						GenerateTile(_iCurrentColumn - 1, _iCurrentRow - 1)
						If bHTML Then
							_sHTML = _sHTML & "<img src=""" & _sCurrentFile & """>"
							_sHTML = _sHTML & "</td>" & vbCrLf
						End If

						' The percentage is rounded by CInt. Tile 3 of 8 gives 37.5, which becomes
						' 38.
						worker.ReportProgress(CInt((100 * _iCurrentTile) / _iTotalTiles))

						_iCurrentTile = _iCurrentTile + 1
					End If
				Next
				If bHTML Then _sHTML = _sHTML & vbTab & "</tr>" & vbCrLf
			Next
		Else
			For _iCurrentColumn = 1 To _iTotalColumns
				For _iCurrentRow = 1 To _iTotalRows
					If worker.CancellationPending Then
						e.Cancel = True
						Exit Sub
					Else
						Me.Invoke(New refUpdateInfo(AddressOf UpdateInfo))
						GenerateTile(_iCurrentColumn - 1, _iCurrentRow - 1)

						worker.ReportProgress(CInt((100 * _iCurrentTile) / _iTotalTiles))
						_iCurrentTile = _iCurrentTile + 1
					End If
				Next
			Next
			' In column order, the HTML still has to be laid out in rows, so this second pass
			' rebuilds each file name from its tile number without regenerating any images.
			If bHTML Then
				For _iCurrentRow = 1 To _iTotalRows
					_sHTML = _sHTML & vbTab & "<tr>" & vbCrLf
					For _iCurrentColumn = 1 To _iTotalColumns
						_sHTML = _sHTML & vbTab & vbTab & "<td>"
						If worker.CancellationPending Then
							e.Cancel = True
							Exit Sub
						Else
							' This recovers the column-major tile number. With 3 rows, column 2
							' row 1 gives (2−1)×3+1 = 4.
							_iCurrentTile = ((_iCurrentColumn - 1) * _iTotalRows) + _iCurrentRow
							_sHTML = _sHTML & "<img src=""" & GenerateFileName() & """>"
							_sHTML = _sHTML & "</td>" & vbCrLf
						End If
					Next
					_sHTML = _sHTML & "</tr>" & vbCrLf
				Next
			End If
		End If
		' A cancelled run exits earlier, so no HTML file is written for it.
		If bHTML Then
			_sHTML = _sHTML & "</table>"
			SaveHTML(_sHTML)
		End If
	End Sub

	Public Sub BgwSplitProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
		Me.lblProgress.Text = "Completed: " & e.ProgressPercentage & "%"
		' The bar advances one step per reported tile, not to the reported percentage.
		Me.barProgress.PerformStep()
	End Sub

	Public Sub BgwSplitRunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
		If Not e.Error Is Nothing Then
			MsgBox(e.Error.Message)
		ElseIf e.Cancelled Then
			MsgBox("Tile Generation Interrupted", MsgBoxStyle.Exclamation, "Tile Mage")
		Else
			MsgBox("Tile Generation Completed", MsgBoxStyle.Information, "Tile Mage")
		End If
		' frmOutput is closed together with this form, so it is expected to be assigned before the
		' split starts.
		Me.Close()
		Me.frmOutput.Close()
	End Sub

	Public Sub UpdateInfo()
		Me.lblColumn.Text = "Column: " & _iCurrentColumn & "/" & _iTotalColumns
		Me.lblRow.Text = "Row: " & _iCurrentRow & "/" & _iTotalRows
		Me.lblTile.Text = "Tile: " & _iCurrentTile & "/" & _iTotalTiles

		Me.lblPath.Text = "Destination Path: " & _sOutputPath

		Me.lblFile.Text = "Current File: " & GenerateFileName()
	End Sub

	''' <summary>
	''' Closing the window while tiles are being made asks the worker to stop rather than ending it
	''' outright.
	''' </summary>
	Public Sub FrmSplitFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
		If bgwSplit.IsBusy Then
			bgwSplit.CancelAsync()
		End If
	End Sub
End Class
