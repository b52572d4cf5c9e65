Imports System.Windows.Forms
Public Partial Class frmAbout
	
	Public Sub New()
		MyBase.New()
		' Must precede the next line, which needs lblVersion created.
		Me.InitializeComponent()
		lblVersion.Text = "Version: " + Strings.Left(Application.ProductVersion, Application.ProductVersion.IndexOf(".", Application.ProductVersion.IndexOf(".") + 1))
	End Sub
	
	Public Sub LnkEMailLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		' Hands the mailto URI to the shell, so the default mail client opens with the subject
		' already filled in.
		Process.Start("mailto:info@mail.example?subject=Tile%20Mage")
	End Sub
	
	Public Sub BtnCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub
	
End Class
