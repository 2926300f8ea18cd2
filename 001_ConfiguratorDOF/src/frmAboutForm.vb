''' <summary>
''' An about dialog in which the OK button closes the form and three link labels each open a fixed
''' web page, passing its address to the operating system rather than showing the page inside the
''' application.
''' </summary>
Public NotInheritable Class frmAboutForm
    Private Sub frmAboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub llnkSiteProgram_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llnkSiteProgram.LinkClicked

        ' Process.Start is given a URL rather than a program, so the shell opens it with the
        ' default browser.
        Process.Start("http://www.program-site.example")

    End Sub

    Private Sub llnkSiteAutor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llnkSiteAutor.LinkClicked

        Process.Start("http://www.author-site.example")

    End Sub

    Private Sub linkHelpAutor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkHelpAutor.LinkClicked

        ' Opens the author's contact page, a subpage of the site opened by the author link.
        Process.Start("http://www.author-site.example/contacts")

    End Sub
End Class
