''' <summary>
''' Dialog that opens the homepage in the default browser through Process.Start and closes itself
''' when OK is clicked.
''' </summary>
Public Class frmAbout

    Private Sub lklHomepage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklHomepage.LinkClicked
        Process.Start("http://www.addin-sammlung.example")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
