''' <summary>
''' Fills four text boxes with history texts read from the TM_Tools resources when the form loads;
''' the form has no other logic.
''' </summary>
Public Class frmHistory

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTeamBraritorTools.Text = My.Resources.TM_Tools.HistoryTeamBraritorTools
        txtRebuildDatabase.Text = My.Resources.TM_Tools.HistoryRebuildDatabase
        txtFixControlNames.Text = My.Resources.TM_Tools.HistoryFixControlNames
        txtWeitereAddIns.Text = My.Resources.TM_Tools.HistoryWeitereAddIns
    End Sub
End Class
