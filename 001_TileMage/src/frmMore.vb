' Lets the user edit output options. The constructor loads the swap, HTML, file name and spacing
' values into controls. OK copies them to fields of the frmOutput instance and closes the dialog,
' so that field must be assigned before OK is clicked.
Imports System.Text.RegularExpressions
Public Class frmMore

	Public frmOutput As frmOutput
    
    'Set the initial values for controls:
    Public Sub New(ByVal bSwap As Boolean, ByVal bHTML As Boolean, _
                   ByVal sHTMLFile As String, ByVal iSpacing As Integer)
		
        'This call is required by the designer.
        InitializeComponent()
		
		chkSwap.Checked = bSwap
		chkHTML.Checked = bHTML
        ' An empty name falls back to Tiles.htm, the same default GenerateFileName uses.
        If sHTMLFile <> "" Then txtHTML.Text = sHTMLFile _
        Else txtHTML.Text = "Tiles.htm"
        numSpacing.Value = iSpacing
    End Sub
    
    
    
    Public Sub ChkHTMLCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'Let enable/disable the controls here
        txtHTML.Enabled = chkHTML.Checked
        lblSpacing.Enabled = chkHTML.Checked
        numSpacing.Enabled = chkHTML.Checked
        lblPx.Enabled = chkHTML.Checked
    End Sub
    
    Public Sub BtnCloseClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
    
    'Set parameters when user clicks OK:
    Public Sub BtnOKClick(ByVal sender As Object, ByVal e As EventArgs)
        frmOutput.bSwap = chkSwap.Checked
        frmOutput.bHTML = chkHTML.Checked

        'Perform any filtering of the chars in the filename
        txtHTML.Text = GenerateFileName(txtHTML.Text)
        frmOutput.sHTMLFile = txtHTML.Text

        frmOutput.iSpacing = numSpacing.Value
        Me.Close()
    End Sub

    Private Function GenerateFileName(ByVal sFileName As String) As String

        ' Removes slashes, backslashes, ?, *, |, colon, both quote marks and angle brackets, so
        ' "my:tiles" becomes "mytiles".
        sFileName = Regex.Replace(sFileName, "[\\\/\?\*|:""'<>]", "")
        ' Keeps at most 255 characters, counted before any extension is added.
        If sFileName.Length > 255 Then sFileName = sFileName.Remove(255)
        'Generate file name
        If sFileName = "" Then sFileName = "Tiles.htm"
        ' The check ignores case, and any other ending gets .htm appended, so "a.doc" becomes
        ' "a.doc.htm".
        If Not sFileName.EndsWith(".html", StringComparison.CurrentCultureIgnoreCase) And _
           Not sFileName.EndsWith(".htm", StringComparison.CurrentCultureIgnoreCase) And _
           Not sFileName.EndsWith(".txt", StringComparison.CurrentCultureIgnoreCase) Then
            sFileName += ".htm"
        End If
        Return sFileName
    End Function

End Class
