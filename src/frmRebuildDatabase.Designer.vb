<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRebuildDatabase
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
        Me.tabSchritte = New System.Windows.Forms.TabControl()
        Me.pgeDatenbank = New System.Windows.Forms.TabPage()
        Me.cmdVerzeichnisauswahl = New System.Windows.Forms.Button()
        Me.lblPWD = New System.Windows.Forms.Label()
        Me.lblDBNeuPfad = New System.Windows.Forms.Label()
        Me.lblDBNeuName = New System.Windows.Forms.Label()
        Me.txtPWD = New System.Windows.Forms.TextBox()
        Me.txtDBNeuPfad = New System.Windows.Forms.TextBox()
        Me.txtDBNeuName = New System.Windows.Forms.TextBox()
        Me.pgeOptionen = New System.Windows.Forms.TabPage()
        Me.cmdSaveOptions = New System.Windows.Forms.Button()
        Me.lblSuffixNewDatabaseName = New System.Windows.Forms.Label()
        Me.txtSuffixNewDatabaseName = New System.Windows.Forms.TextBox()
        Me.chkCompileNewDB = New System.Windows.Forms.CheckBox()
        Me.chkCompactNewDB = New System.Windows.Forms.CheckBox()
        Me.chkExtractPrinterFromReports = New System.Windows.Forms.CheckBox()
        Me.chkExtractUnknownProperties = New System.Windows.Forms.CheckBox()
        Me.chkExtractPrinterFromForms = New System.Windows.Forms.CheckBox()
        Me.lblDateiBereitsVorhanden = New System.Windows.Forms.Label()
        Me.cboDateiBereitsVorhanden = New System.Windows.Forms.ComboBox()
        Me.lblPfadNichtVorhanden = New System.Windows.Forms.Label()
        Me.cboPfadNichtVorhanden = New System.Windows.Forms.ComboBox()
        Me.pgeErgebnis = New System.Windows.Forms.TabPage()
        Me.txtErgebnis = New System.Windows.Forms.TextBox()
        Me.cmdRebuildDatabase = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabSchritte.SuspendLayout()
        Me.pgeDatenbank.SuspendLayout()
        Me.pgeOptionen.SuspendLayout()
        Me.pgeErgebnis.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSchritte
        '
        Me.tabSchritte.Controls.Add(Me.pgeDatenbank)
        Me.tabSchritte.Controls.Add(Me.pgeOptionen)
        Me.tabSchritte.Controls.Add(Me.pgeErgebnis)
        Me.tabSchritte.Location = New System.Drawing.Point(12, 66)
        Me.tabSchritte.Name = "tabSchritte"
        Me.tabSchritte.SelectedIndex = 0
        Me.tabSchritte.Size = New System.Drawing.Size(533, 252)
        Me.tabSchritte.TabIndex = 0
        '
        'pgeDatenbank
        '
        Me.pgeDatenbank.Controls.Add(Me.cmdVerzeichnisauswahl)
        Me.pgeDatenbank.Controls.Add(Me.lblPWD)
        Me.pgeDatenbank.Controls.Add(Me.lblDBNeuPfad)
        Me.pgeDatenbank.Controls.Add(Me.lblDBNeuName)
        Me.pgeDatenbank.Controls.Add(Me.txtPWD)
        Me.pgeDatenbank.Controls.Add(Me.txtDBNeuPfad)
        Me.pgeDatenbank.Controls.Add(Me.txtDBNeuName)
        Me.pgeDatenbank.Location = New System.Drawing.Point(4, 22)
        Me.pgeDatenbank.Name = "pgeDatenbank"
        Me.pgeDatenbank.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeDatenbank.Size = New System.Drawing.Size(525, 226)
        Me.pgeDatenbank.TabIndex = 0
        Me.pgeDatenbank.Text = "Datenbank"
        Me.pgeDatenbank.UseVisualStyleBackColor = True
        '
        'cmdVerzeichnisauswahl
        '
        Me.cmdVerzeichnisauswahl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdVerzeichnisauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerzeichnisauswahl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVerzeichnisauswahl.Location = New System.Drawing.Point(468, 71)
        Me.cmdVerzeichnisauswahl.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdVerzeichnisauswahl.Name = "cmdVerzeichnisauswahl"
        Me.cmdVerzeichnisauswahl.Size = New System.Drawing.Size(28, 20)
        Me.cmdVerzeichnisauswahl.TabIndex = 2
        Me.cmdVerzeichnisauswahl.TabStop = False
        Me.cmdVerzeichnisauswahl.Text = "..."
        Me.cmdVerzeichnisauswahl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVerzeichnisauswahl.UseVisualStyleBackColor = True
        '
        'lblPWD
        '
        Me.lblPWD.Location = New System.Drawing.Point(19, 117)
        Me.lblPWD.Name = "lblPWD"
        Me.lblPWD.Size = New System.Drawing.Size(148, 17)
        Me.lblPWD.TabIndex = 5
        Me.lblPWD.Text = "Datenbankpasswort"
        Me.lblPWD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDBNeuPfad
        '
        Me.lblDBNeuPfad.Location = New System.Drawing.Point(19, 74)
        Me.lblDBNeuPfad.Name = "lblDBNeuPfad"
        Me.lblDBNeuPfad.Size = New System.Drawing.Size(148, 17)
        Me.lblDBNeuPfad.TabIndex = 4
        Me.lblDBNeuPfad.Text = "Pfad zur neuen Datenbank"
        Me.lblDBNeuPfad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDBNeuName
        '
        Me.lblDBNeuName.Location = New System.Drawing.Point(19, 48)
        Me.lblDBNeuName.Name = "lblDBNeuName"
        Me.lblDBNeuName.Size = New System.Drawing.Size(148, 17)
        Me.lblDBNeuName.TabIndex = 3
        Me.lblDBNeuName.Text = "Name der neuen Datenbank"
        Me.lblDBNeuName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPWD
        '
        Me.txtPWD.Location = New System.Drawing.Point(173, 114)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPWD.Size = New System.Drawing.Size(286, 20)
        Me.txtPWD.TabIndex = 3
        '
        'txtDBNeuPfad
        '
        Me.txtDBNeuPfad.Location = New System.Drawing.Point(173, 71)
        Me.txtDBNeuPfad.Name = "txtDBNeuPfad"
        Me.txtDBNeuPfad.Size = New System.Drawing.Size(286, 20)
        Me.txtDBNeuPfad.TabIndex = 1
        '
        'txtDBNeuName
        '
        Me.txtDBNeuName.Location = New System.Drawing.Point(173, 45)
        Me.txtDBNeuName.Name = "txtDBNeuName"
        Me.txtDBNeuName.Size = New System.Drawing.Size(286, 20)
        Me.txtDBNeuName.TabIndex = 0
        '
        'pgeOptionen
        '
        Me.pgeOptionen.Controls.Add(Me.cmdSaveOptions)
        Me.pgeOptionen.Controls.Add(Me.lblSuffixNewDatabaseName)
        Me.pgeOptionen.Controls.Add(Me.txtSuffixNewDatabaseName)
        Me.pgeOptionen.Controls.Add(Me.chkCompileNewDB)
        Me.pgeOptionen.Controls.Add(Me.chkCompactNewDB)
        Me.pgeOptionen.Controls.Add(Me.chkExtractPrinterFromReports)
        Me.pgeOptionen.Controls.Add(Me.chkExtractUnknownProperties)
        Me.pgeOptionen.Controls.Add(Me.chkExtractPrinterFromForms)
        Me.pgeOptionen.Controls.Add(Me.lblDateiBereitsVorhanden)
        Me.pgeOptionen.Controls.Add(Me.cboDateiBereitsVorhanden)
        Me.pgeOptionen.Controls.Add(Me.lblPfadNichtVorhanden)
        Me.pgeOptionen.Controls.Add(Me.cboPfadNichtVorhanden)
        Me.pgeOptionen.Location = New System.Drawing.Point(4, 22)
        Me.pgeOptionen.Name = "pgeOptionen"
        Me.pgeOptionen.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeOptionen.Size = New System.Drawing.Size(525, 226)
        Me.pgeOptionen.TabIndex = 1
        Me.pgeOptionen.Text = "Optionen"
        Me.pgeOptionen.UseVisualStyleBackColor = True
        '
        'cmdSaveOptions
        '
        Me.cmdSaveOptions.Location = New System.Drawing.Point(395, 176)
        Me.cmdSaveOptions.Name = "cmdSaveOptions"
        Me.cmdSaveOptions.Size = New System.Drawing.Size(66, 23)
        Me.cmdSaveOptions.TabIndex = 8
        Me.cmdSaveOptions.Text = "Speichern"
        Me.cmdSaveOptions.UseVisualStyleBackColor = True
        '
        'lblSuffixNewDatabaseName
        '
        Me.lblSuffixNewDatabaseName.Location = New System.Drawing.Point(301, 90)
        Me.lblSuffixNewDatabaseName.Name = "lblSuffixNewDatabaseName"
        Me.lblSuffixNewDatabaseName.Size = New System.Drawing.Size(160, 21)
        Me.lblSuffixNewDatabaseName.TabIndex = 10
        Me.lblSuffixNewDatabaseName.Text = "Suffix Name neue Datenbank"
        Me.lblSuffixNewDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSuffixNewDatabaseName
        '
        Me.txtSuffixNewDatabaseName.Location = New System.Drawing.Point(304, 114)
        Me.txtSuffixNewDatabaseName.Name = "txtSuffixNewDatabaseName"
        Me.txtSuffixNewDatabaseName.Size = New System.Drawing.Size(157, 20)
        Me.txtSuffixNewDatabaseName.TabIndex = 7
        Me.txtSuffixNewDatabaseName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCompileNewDB
        '
        Me.chkCompileNewDB.AutoSize = True
        Me.chkCompileNewDB.Location = New System.Drawing.Point(80, 159)
        Me.chkCompileNewDB.Name = "chkCompileNewDB"
        Me.chkCompileNewDB.Size = New System.Drawing.Size(164, 17)
        Me.chkCompileNewDB.TabIndex = 5
        Me.chkCompileNewDB.Text = "Neue Datenbank kompilieren"
        Me.chkCompileNewDB.UseVisualStyleBackColor = True
        '
        'chkCompactNewDB
        '
        Me.chkCompactNewDB.AutoSize = True
        Me.chkCompactNewDB.Location = New System.Drawing.Point(80, 182)
        Me.chkCompactNewDB.Name = "chkCompactNewDB"
        Me.chkCompactNewDB.Size = New System.Drawing.Size(173, 17)
        Me.chkCompactNewDB.TabIndex = 6
        Me.chkCompactNewDB.Text = "Neue Datenbank komprimieren"
        Me.chkCompactNewDB.UseVisualStyleBackColor = True
        '
        'chkExtractPrinterFromReports
        '
        Me.chkExtractPrinterFromReports.AutoSize = True
        Me.chkExtractPrinterFromReports.Location = New System.Drawing.Point(80, 113)
        Me.chkExtractPrinterFromReports.Name = "chkExtractPrinterFromReports"
        Me.chkExtractPrinterFromReports.Size = New System.Drawing.Size(208, 17)
        Me.chkExtractPrinterFromReports.TabIndex = 3
        Me.chkExtractPrinterFromReports.Text = "PrinterSection aus Berichten entfernen"
        Me.chkExtractPrinterFromReports.UseVisualStyleBackColor = True
        '
        'chkExtractUnknownProperties
        '
        Me.chkExtractUnknownProperties.AutoSize = True
        Me.chkExtractUnknownProperties.Location = New System.Drawing.Point(80, 136)
        Me.chkExtractUnknownProperties.Name = "chkExtractUnknownProperties"
        Me.chkExtractUnknownProperties.Size = New System.Drawing.Size(170, 17)
        Me.chkExtractUnknownProperties.TabIndex = 4
        Me.chkExtractUnknownProperties.Text = "Unknown Properties entfernen"
        Me.chkExtractUnknownProperties.UseVisualStyleBackColor = True
        '
        'chkExtractPrinterFromForms
        '
        Me.chkExtractPrinterFromForms.AutoSize = True
        Me.chkExtractPrinterFromForms.Location = New System.Drawing.Point(80, 90)
        Me.chkExtractPrinterFromForms.Name = "chkExtractPrinterFromForms"
        Me.chkExtractPrinterFromForms.Size = New System.Drawing.Size(215, 17)
        Me.chkExtractPrinterFromForms.TabIndex = 2
        Me.chkExtractPrinterFromForms.Text = "PrinterSection aus Formularen entfernen"
        Me.chkExtractPrinterFromForms.UseVisualStyleBackColor = True
        '
        'lblDateiBereitsVorhanden
        '
        Me.lblDateiBereitsVorhanden.Location = New System.Drawing.Point(80, 53)
        Me.lblDateiBereitsVorhanden.Name = "lblDateiBereitsVorhanden"
        Me.lblDateiBereitsVorhanden.Size = New System.Drawing.Size(213, 21)
        Me.lblDateiBereitsVorhanden.TabIndex = 3
        Me.lblDateiBereitsVorhanden.Text = "Wenn Datenbank bereits vorhanden ist:"
        Me.lblDateiBereitsVorhanden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDateiBereitsVorhanden
        '
        Me.cboDateiBereitsVorhanden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateiBereitsVorhanden.FormattingEnabled = True
        Me.cboDateiBereitsVorhanden.Items.AddRange(New Object() {"Nachfragen", "Überschreiben"})
        Me.cboDateiBereitsVorhanden.Location = New System.Drawing.Point(302, 53)
        Me.cboDateiBereitsVorhanden.Name = "cboDateiBereitsVorhanden"
        Me.cboDateiBereitsVorhanden.Size = New System.Drawing.Size(160, 21)
        Me.cboDateiBereitsVorhanden.TabIndex = 1
        '
        'lblPfadNichtVorhanden
        '
        Me.lblPfadNichtVorhanden.Location = New System.Drawing.Point(80, 26)
        Me.lblPfadNichtVorhanden.Name = "lblPfadNichtVorhanden"
        Me.lblPfadNichtVorhanden.Size = New System.Drawing.Size(213, 21)
        Me.lblPfadNichtVorhanden.TabIndex = 1
        Me.lblPfadNichtVorhanden.Text = "Wenn Pfad nicht vorhanden ist:"
        Me.lblPfadNichtVorhanden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPfadNichtVorhanden
        '
        Me.cboPfadNichtVorhanden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPfadNichtVorhanden.FormattingEnabled = True
        Me.cboPfadNichtVorhanden.Items.AddRange(New Object() {"Nachfragen", "Anlegen"})
        Me.cboPfadNichtVorhanden.Location = New System.Drawing.Point(302, 26)
        Me.cboPfadNichtVorhanden.Name = "cboPfadNichtVorhanden"
        Me.cboPfadNichtVorhanden.Size = New System.Drawing.Size(160, 21)
        Me.cboPfadNichtVorhanden.TabIndex = 0
        '
        'pgeErgebnis
        '
        Me.pgeErgebnis.Controls.Add(Me.txtErgebnis)
        Me.pgeErgebnis.Location = New System.Drawing.Point(4, 22)
        Me.pgeErgebnis.Name = "pgeErgebnis"
        Me.pgeErgebnis.Padding = New System.Windows.Forms.Padding(3)
        Me.pgeErgebnis.Size = New System.Drawing.Size(525, 226)
        Me.pgeErgebnis.TabIndex = 2
        Me.pgeErgebnis.Text = "Ergebnis"
        Me.pgeErgebnis.UseVisualStyleBackColor = True
        '
        'txtErgebnis
        '
        Me.txtErgebnis.AcceptsReturn = True
        Me.txtErgebnis.Location = New System.Drawing.Point(6, 13)
        Me.txtErgebnis.MaxLength = 0
        Me.txtErgebnis.Multiline = True
        Me.txtErgebnis.Name = "txtErgebnis"
        Me.txtErgebnis.ReadOnly = True
        Me.txtErgebnis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErgebnis.Size = New System.Drawing.Size(513, 207)
        Me.txtErgebnis.TabIndex = 0
        '
        'cmdRebuildDatabase
        '
        Me.cmdRebuildDatabase.Location = New System.Drawing.Point(432, 338)
        Me.cmdRebuildDatabase.Name = "cmdRebuildDatabase"
        Me.cmdRebuildDatabase.Size = New System.Drawing.Size(113, 23)
        Me.cmdRebuildDatabase.TabIndex = 1
        Me.cmdRebuildDatabase.Text = "&Rebuild Database"
        Me.cmdRebuildDatabase.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(533, 1)
        Me.Label1.TabIndex = 2
        '
        'frmRebuildDatabase
        '
        Me.AcceptButton = Me.cmdRebuildDatabase
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 379)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdRebuildDatabase)
        Me.Controls.Add(Me.tabSchritte)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRebuildDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TM - RebuildDatabase - Eine Kopie einer Datenbank anlegen"
        Me.tabSchritte.ResumeLayout(False)
        Me.pgeDatenbank.ResumeLayout(False)
        Me.pgeDatenbank.PerformLayout()
        Me.pgeOptionen.ResumeLayout(False)
        Me.pgeOptionen.PerformLayout()
        Me.pgeErgebnis.ResumeLayout(False)
        Me.pgeErgebnis.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabSchritte As System.Windows.Forms.TabControl
    Friend WithEvents pgeDatenbank As System.Windows.Forms.TabPage
    Friend WithEvents pgeOptionen As System.Windows.Forms.TabPage
    Friend WithEvents pgeErgebnis As System.Windows.Forms.TabPage
    Friend WithEvents cmdRebuildDatabase As System.Windows.Forms.Button
    Friend WithEvents lblPWD As System.Windows.Forms.Label
    Friend WithEvents lblDBNeuPfad As System.Windows.Forms.Label
    Friend WithEvents lblDBNeuName As System.Windows.Forms.Label
    Friend WithEvents txtPWD As System.Windows.Forms.TextBox
    Friend WithEvents txtDBNeuPfad As System.Windows.Forms.TextBox
    Friend WithEvents txtDBNeuName As System.Windows.Forms.TextBox
    Friend WithEvents cmdVerzeichnisauswahl As System.Windows.Forms.Button
    Friend WithEvents lblDateiBereitsVorhanden As System.Windows.Forms.Label
    Friend WithEvents cboDateiBereitsVorhanden As System.Windows.Forms.ComboBox
    Friend WithEvents lblPfadNichtVorhanden As System.Windows.Forms.Label
    Friend WithEvents cboPfadNichtVorhanden As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuffixNewDatabaseName As System.Windows.Forms.Label
    Friend WithEvents txtSuffixNewDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents chkCompileNewDB As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompactNewDB As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtractPrinterFromReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtractUnknownProperties As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtractPrinterFromForms As System.Windows.Forms.CheckBox
    Friend WithEvents txtErgebnis As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveOptions As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
