''' <summary>
''' Dialog that closes on OK and passes its two links to the shell, opening the default browser or
''' mail client.
''' </summary>
Public Class frmAbout

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub LinkWebPage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkWebPage.LinkClicked
        ' Any launch failure, such as no registered handler, is silently ignored.
        On Error Resume Next
        Process.Start("http://www.startup-list.example/startup.htm")
    End Sub

    Private Sub LinkMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkMail.LinkClicked
        On Error Resume Next
        ' The Subject query fills in the message subject.
        Process.Start("mailto:support@startup-list.example?Subject=StartUp List v 1.0")
    End Sub
End Class
