' Edits the add-in configuration table in a grid and saves it. Load fills a DataSet through the
' OleDb adapter held in Hilfsfunktionen.myOptionen and binds the grid to that table. It then adds
' a file-picker button column and a size combo box. Clicking the button stores a chosen Access
' file in the row. Delete only changes the in-memory table. OK writes every pending change back
' through the same adapter and then reconnects the COM add-in so its ribbon is rebuilt.
Imports System.Data.OleDb

Public Class frmKonfiguration

    ''' <summary>
    ''' The adapter, DataSet and table are filled in Load and reused in cmdOK_Click, so Update
    ''' writes the same rows the grid edited.
    ''' </summary>
    Private sAdapter As OleDbDataAdapter
    Private sBuilder As OleDbCommandBuilder
    Private sDs As DataSet
    Private sTable As DataTable

    Private Sub frmKonfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            sAdapter = Hilfsfunktionen.myOptionen.DatenKonfiguration

            ' The command builder creates the insert, update and delete commands from the
            ' adapter's select, which sAdapter.Update needs.
            sBuilder = New OleDbCommandBuilder(sAdapter)
            sDs = New DataSet()
            sAdapter.Fill(sDs, "KonfigurationAddIns")

            sTable = sDs.Tables("KonfigurationAddIns")

            dgvKonfiguration.DataSource = sDs.Tables("KonfigurationAddIns")

            dgvKonfiguration.ReadOnly = False

            dgvKonfiguration.RowHeadersWidth = 22
            dgvKonfiguration.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' The first column stays in the table and is saved, but the user cannot see or edit
            ' it.
            dgvKonfiguration.Columns(0).Visible = False

            Dim buttonColumn As New DataGridViewButtonColumn()
            buttonColumn.Text = "..."
            buttonColumn.UseColumnTextForButtonValue = True
            buttonColumn.Name = "DateiAuswahl"
            ' DisplayIndex only sets the on-screen order. The column index used in CellClick
            ' follows the order in which columns were added and removed.
            buttonColumn.DisplayIndex = 5
            buttonColumn.HeaderText = "..."
            buttonColumn.ToolTipText = "Datei auswählen"
            dgvKonfiguration.Columns.Add(buttonColumn)
            ' Set once the column is in the grid: Mono's DataGridView can't size a column by its
            ' cells before it has them.
            buttonColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            Dim cbColumn As DataGridViewComboBoxColumn
            cbColumn = New DataGridViewComboBoxColumn()
            cbColumn.Items.Add("large")
            cbColumn.Items.Add("normal")
            cbColumn.Name = "Groesse"
            cbColumn.DisplayIndex = 6
            ' DataPropertyName binds the combo box to the table's Groesse field, so a choice is
            ' saved with the row.
            cbColumn.DataPropertyName = "Groesse"
            cbColumn.HeaderText = "Größe"
            cbColumn.ToolTipText = "Größe des Icons im Ribbon"

            ' Removing index 5 shifts every later column down by one, which includes the button
            ' column.
            dgvKonfiguration.Columns.RemoveAt(5)
            dgvKonfiguration.Columns.Add(cbColumn)
            dgvKonfiguration.Columns("Groesse").Width = 63

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub dgvKonfiguration_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKonfiguration.CellClick
        Dim dFileDialog As New OpenFileDialog

        Try

            ' Index 7 must match where the button column ends up after the RemoveAt above.
            ' RowIndex is -1 for a header click, which is ignored.
            If e.ColumnIndex = 7 AndAlso e.RowIndex >= 0 Then

                With dFileDialog
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .Multiselect = False
                    .Filter = "Datenbanken (*.mdb, *.accdb)|*.mdb; *.mda; *.mde; *.accdb; *.accda; *.accde"
                    .FilterIndex = 1
                    .Title = "Add-In auswählen"

                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Columns 2 and 3 receive the folder, with its trailing separator as RibbonXml.gibTag
                        ' needs it, and the file name separately.
                        dgvKonfiguration.Item(2, e.RowIndex).Value = IO.Path.GetDirectoryName(.FileName) & IO.Path.DirectorySeparatorChar
                        dgvKonfiguration.Item(3, e.RowIndex).Value = IO.Path.GetFileName(.FileName)
                    End If
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The dialog is disposed even if reading the chosen file throws.
            dFileDialog.Dispose()
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            If dgvKonfiguration.CurrentRow Is Nothing Then
                MsgBox("Bitte wählen Sie erst ein Add-In aus der Liste aus.", MsgBoxStyle.Exclamation)
            Else
                Dim AddInName As String = dgvKonfiguration.Item("ToolName", dgvKonfiguration.CurrentRow.Index).Value.ToString
                Dim sMessage As String = "Wollen Sie das Add-In" & ControlChars.NewLine & ">> " & AddInName & " <<" & ControlChars.NewLine & "wirklich löschen?"

                If MsgBox(sMessage, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Sind Sie sicher?") = MsgBoxResult.Yes Then
                    ' Removing a bound grid row deletes its DataRow in sTable. Nothing reaches the
                    ' database until OK calls Update, so closing any other way discards the
                    ' deletion.
                    dgvKonfiguration.Rows.Remove(dgvKonfiguration.CurrentRow)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' Saving must come before the ribbon reload so the reconnected add-in sees the new
            ' rows. The cell and the row still in edit are committed first, so Update sees them.
            dgvKonfiguration.EndEdit()
            BindingContext(sTable).EndCurrentEdit()
            sAdapter.Update(sTable)
            ReloadRibbon()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The form closes even when saving or reloading fails; the error has already been
            ' shown.
            Me.Close()
        End Try

    End Sub

    Private Sub ReloadRibbon()

        Try
            ' Setting Connect to False and then True unloads and reloads this COM add-in in the
            ' host application, so the ribbon is built again from the saved table.
            appAcc.Application.COMAddIns.Item("Team_Braritor_Tools.Connect").Connect = False
            appAcc.Application.COMAddIns.Item("Team_Braritor_Tools.Connect").Connect = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
