<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabTools = New System.Windows.Forms.TabControl
        Me.pgeTeamBraritorTools = New System.Windows.Forms.TabPage
        Me.txtTeamBraritorTools = New System.Windows.Forms.TextBox
        Me.pgeRebuildDatabase = New System.Windows.Forms.TabPage
        Me.txtRebuildDatabase = New System.Windows.Forms.TextBox
        Me.pgeFixControlNames = New System.Windows.Forms.TabPage
        Me.txtFixControlNames = New System.Windows.Forms.TextBox
        Me.pgeWeitereAddIns = New System.Windows.Forms.TabPage
        Me.txtWeitereAddIns = New System.Windows.Forms.TextBox
        Me.tabTools.SuspendLayout()
        Me.pgeTeamBraritorTools.SuspendLayout()
        Me.pgeRebuildDatabase.SuspendLayout()
        Me.pgeFixControlNames.SuspendLayout()
        Me.pgeWeitereAddIns.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTools
        '
        Me.tabTools.Controls.Add(Me.pgeTeamBraritorTools)
        Me.tabTools.Controls.Add(Me.pgeRebuildDatabase)
        Me.tabTools.Controls.Add(Me.pgeFixControlNames)
        Me.tabTools.Controls.Add(Me.pgeWeitereAddIns)
        Me.tabTools.Location = New System.Drawing.Point(12, 12)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.SelectedIndex = 0
        Me.tabTools.Size = New System.Drawing.Size(660, 318)
        Me.tabTools.TabIndex = 0
        '
        'pgeTeamBraritorTools
        '
        Me.pgeTeamBraritorTools.Controls.Add(Me.txtTeamBraritorTools)
        Me.pgeTeamBraritorTools.Location = New System.Drawing.Point(4, 22)
        Me.pgeTeamBraritorTools.Name = "pgeTeamBraritorTools"
        Me.pgeTeamBraritorTools.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeTeamBraritorTools.Size = New System.Drawing.Size(652, 292)
        Me.pgeTeamBraritorTools.TabIndex = 1
        Me.pgeTeamBraritorTools.Text = "Team-Braritor-Tools"
        Me.pgeTeamBraritorTools.UseVisualStyleBackColor = True
        '
        'txtTeamBraritorTools
        '
        Me.txtTeamBraritorTools.Location = New System.Drawing.Point(3, 6)
        Me.txtTeamBraritorTools.MaxLength = 0
        Me.txtTeamBraritorTools.Multiline = True
        Me.txtTeamBraritorTools.Name = "txtTeamBraritorTools"
        Me.txtTeamBraritorTools.ReadOnly = True
        Me.txtTeamBraritorTools.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTeamBraritorTools.Size = New System.Drawing.Size(640, 280)
        Me.txtTeamBraritorTools.TabIndex = 0
        '
        'pgeRebuildDatabase
        '
        Me.pgeRebuildDatabase.Controls.Add(Me.txtRebuildDatabase)
        Me.pgeRebuildDatabase.Location = New System.Drawing.Point(4, 22)
        Me.pgeRebuildDatabase.Name = "pgeRebuildDatabase"
        Me.pgeRebuildDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeRebuildDatabase.Size = New System.Drawing.Size(652, 292)
        Me.pgeRebuildDatabase.TabIndex = 0
        Me.pgeRebuildDatabase.Text = "RebuildDatabase"
        Me.pgeRebuildDatabase.UseVisualStyleBackColor = True
        '
        'txtRebuildDatabase
        '
        Me.txtRebuildDatabase.Location = New System.Drawing.Point(6, 6)
        Me.txtRebuildDatabase.MaxLength = 0
        Me.txtRebuildDatabase.Multiline = True
        Me.txtRebuildDatabase.Name = "txtRebuildDatabase"
        Me.txtRebuildDatabase.ReadOnly = True
        Me.txtRebuildDatabase.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRebuildDatabase.Size = New System.Drawing.Size(640, 280)
        Me.txtRebuildDatabase.TabIndex = 2
        '
        'pgeFixControlNames
        '
        Me.pgeFixControlNames.Controls.Add(Me.txtFixControlNames)
        Me.pgeFixControlNames.Location = New System.Drawing.Point(4, 22)
        Me.pgeFixControlNames.Name = "pgeFixControlNames"
        Me.pgeFixControlNames.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeFixControlNames.Size = New System.Drawing.Size(652, 292)
        Me.pgeFixControlNames.TabIndex = 2
        Me.pgeFixControlNames.Text = "FixControlNames"
        Me.pgeFixControlNames.UseVisualStyleBackColor = True
        '
        'txtFixControlNames
        '
        Me.txtFixControlNames.Location = New System.Drawing.Point(6, 6)
        Me.txtFixControlNames.MaxLength = 0
        Me.txtFixControlNames.Multiline = True
        Me.txtFixControlNames.Name = "txtFixControlNames"
        Me.txtFixControlNames.ReadOnly = True
        Me.txtFixControlNames.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFixControlNames.Size = New System.Drawing.Size(640, 280)
        Me.txtFixControlNames.TabIndex = 3
        '
        'pgeWeitereAddIns
        '
        Me.pgeWeitereAddIns.Controls.Add(Me.txtWeitereAddIns)
        Me.pgeWeitereAddIns.Location = New System.Drawing.Point(4, 22)
        Me.pgeWeitereAddIns.Name = "pgeWeitereAddIns"
        Me.pgeWeitereAddIns.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeWeitereAddIns.Size = New System.Drawing.Size(652, 292)
        Me.pgeWeitereAddIns.TabIndex = 3
        Me.pgeWeitereAddIns.Text = "Weitere Add-Ins"
        Me.pgeWeitereAddIns.UseVisualStyleBackColor = True
        '
        'txtWeitereAddIns
        '
        Me.txtWeitereAddIns.Location = New System.Drawing.Point(6, 6)
        Me.txtWeitereAddIns.MaxLength = 0
        Me.txtWeitereAddIns.Multiline = True
        Me.txtWeitereAddIns.Name = "txtWeitereAddIns"
        Me.txtWeitereAddIns.ReadOnly = True
        Me.txtWeitereAddIns.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWeitereAddIns.Size = New System.Drawing.Size(640, 280)
        Me.txtWeitereAddIns.TabIndex = 1
        '
        'frmHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 342)
        Me.Controls.Add(Me.tabTools)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHistory"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "History"
        Me.tabTools.ResumeLayout(False)
        Me.pgeTeamBraritorTools.ResumeLayout(False)
        Me.pgeTeamBraritorTools.PerformLayout()
        Me.pgeRebuildDatabase.ResumeLayout(False)
        Me.pgeRebuildDatabase.PerformLayout()
        Me.pgeFixControlNames.ResumeLayout(False)
        Me.pgeFixControlNames.PerformLayout()
        Me.pgeWeitereAddIns.ResumeLayout(False)
        Me.pgeWeitereAddIns.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabTools As System.Windows.Forms.TabControl
    Friend WithEvents pgeRebuildDatabase As System.Windows.Forms.TabPage
    Friend WithEvents pgeTeamBraritorTools As System.Windows.Forms.TabPage
    Friend WithEvents txtTeamBraritorTools As System.Windows.Forms.TextBox
    Friend WithEvents txtRebuildDatabase As System.Windows.Forms.TextBox
    Friend WithEvents pgeFixControlNames As System.Windows.Forms.TabPage
    Friend WithEvents txtFixControlNames As System.Windows.Forms.TextBox
    Friend WithEvents pgeWeitereAddIns As System.Windows.Forms.TabPage
    Friend WithEvents txtWeitereAddIns As System.Windows.Forms.TextBox
End Class
