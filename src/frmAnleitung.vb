''' <summary>
''' Dialog that simply closes itself when its OK button is clicked.
''' </summary>
Public Class frmAnleitung

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
