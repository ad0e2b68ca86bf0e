<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFixControlNames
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFixControlNames))
        Me.tabAssistent = New System.Windows.Forms.TabControl
        Me.pge1Objekt = New System.Windows.Forms.TabPage
        Me.lblObjektName = New System.Windows.Forms.Label
        Me.lblObjektArt = New System.Windows.Forms.Label
        Me.cboObjektName = New System.Windows.Forms.ComboBox
        Me.cboObjektArt = New System.Windows.Forms.ComboBox
        Me.pge2Konvention = New System.Windows.Forms.TabPage
        Me.lblNamensKonvention = New System.Windows.Forms.Label
        Me.cboNamensKonvention = New System.Windows.Forms.ComboBox
        Me.cmdKonventionStandard = New System.Windows.Forms.Button
        Me.cmdKonventionLoeschen = New System.Windows.Forms.Button
        Me.cmdKonventionHinzufuegen = New System.Windows.Forms.Button
        Me.cmdKonventionSpeichern = New System.Windows.Forms.Button
        Me.chkStandard = New System.Windows.Forms.CheckBox
        Me.txtNavSchaltflaeche = New System.Windows.Forms.TextBox
        Me.txtNavSteuerelement = New System.Windows.Forms.TextBox
        Me.lblNavSchaltflaeche = New System.Windows.Forms.Label
        Me.lblNavSteuerelement = New System.Windows.Forms.Label
        Me.lblWebBrowser = New System.Windows.Forms.Label
        Me.txtWebBrowser = New System.Windows.Forms.TextBox
        Me.lblLeereZelle = New System.Windows.Forms.Label
        Me.txtLeereZelle = New System.Windows.Forms.TextBox
        Me.txtLinie = New System.Windows.Forms.TextBox
        Me.txtRechteck = New System.Windows.Forms.TextBox
        Me.txtZusatzsteuerelement = New System.Windows.Forms.TextBox
        Me.txtAnlage = New System.Windows.Forms.TextBox
        Me.txtUnterbericht = New System.Windows.Forms.TextBox
        Me.lblAnlage = New System.Windows.Forms.Label
        Me.lblRechteck = New System.Windows.Forms.Label
        Me.lblZusatzsteuerelement = New System.Windows.Forms.Label
        Me.lblLinie = New System.Windows.Forms.Label
        Me.lblUnterbericht = New System.Windows.Forms.Label
        Me.lblUnterformular = New System.Windows.Forms.Label
        Me.txtUnterformular = New System.Windows.Forms.TextBox
        Me.lblRegisterblatt = New System.Windows.Forms.Label
        Me.txtRegisterblatt = New System.Windows.Forms.TextBox
        Me.txtOLEObjektfeld = New System.Windows.Forms.TextBox
        Me.txtGebObjektfeld = New System.Windows.Forms.TextBox
        Me.txtSeitenumbruch = New System.Windows.Forms.TextBox
        Me.txtRegistersteuerelement = New System.Windows.Forms.TextBox
        Me.txtBild = New System.Windows.Forms.TextBox
        Me.lblRegistersteuerelement = New System.Windows.Forms.Label
        Me.lblGebObjektfeld = New System.Windows.Forms.Label
        Me.lblSeitenumbruch = New System.Windows.Forms.Label
        Me.lblOLEObjektfeld = New System.Windows.Forms.Label
        Me.lblBild = New System.Windows.Forms.Label
        Me.lblBefehlsschaltflaeche = New System.Windows.Forms.Label
        Me.txtBefehlsschaltflaeche = New System.Windows.Forms.TextBox
        Me.lblListenfeld = New System.Windows.Forms.Label
        Me.txtListenfeld = New System.Windows.Forms.TextBox
        Me.txtOptionsfeld = New System.Windows.Forms.TextBox
        Me.txtKontrollkaestchen = New System.Windows.Forms.TextBox
        Me.txtUmschaltflaeche = New System.Windows.Forms.TextBox
        Me.txtKombinationsfeld = New System.Windows.Forms.TextBox
        Me.txtOptionsgruppe = New System.Windows.Forms.TextBox
        Me.lblKombinationsfeld = New System.Windows.Forms.Label
        Me.lblKontrollkaestchen = New System.Windows.Forms.Label
        Me.lblUmschaltflaeche = New System.Windows.Forms.Label
        Me.lblOptionsfeld = New System.Windows.Forms.Label
        Me.lblOptionsgruppe = New System.Windows.Forms.Label
        Me.lblBezeichnungsfeld = New System.Windows.Forms.Label
        Me.txtBezeichnungsfeld = New System.Windows.Forms.TextBox
        Me.lblTextfeld = New System.Windows.Forms.Label
        Me.txtTextfeld = New System.Windows.Forms.TextBox
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.recNamenskonvention = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.pge3OptionenAllg = New System.Windows.Forms.TabPage
        Me.cmdOptAllgSpeichern = New System.Windows.Forms.Button
        Me.txtDataFieldPraefix = New System.Windows.Forms.TextBox
        Me.chkIgnoreDataFieldPraefix = New System.Windows.Forms.CheckBox
        Me.chkNumberControls = New System.Windows.Forms.CheckBox
        Me.chkOverrideTag = New System.Windows.Forms.CheckBox
        Me.chkSaveOldName = New System.Windows.Forms.CheckBox
        Me.lblOptionenAllg = New System.Windows.Forms.Label
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.recNumberControls = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.recSaveOldName = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.recIgnoreDataFieldPraefix = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.pge4OptionenUmfang = New System.Windows.Forms.TabPage
        Me.cmdOptUmfangSpeichern = New System.Windows.Forms.Button
        Me.lblOptionenUmfang = New System.Windows.Forms.Label
        Me.chkChangeQueryString = New System.Windows.Forms.CheckBox
        Me.chkChangeCodeProjekt = New System.Windows.Forms.CheckBox
        Me.chkChangeCodeModul = New System.Windows.Forms.CheckBox
        Me.chkChangeProcStartLine = New System.Windows.Forms.CheckBox
        Me.chkNoEventProc = New System.Windows.Forms.CheckBox
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.recChangeVbaCode = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.recChangeQueryString = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.recNoEventProc = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.cmdSteuerelementeUmbenennen = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabAssistent.SuspendLayout()
        Me.pge1Objekt.SuspendLayout()
        Me.pge2Konvention.SuspendLayout()
        Me.pge3OptionenAllg.SuspendLayout()
        Me.pge4OptionenUmfang.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabAssistent
        '
        Me.tabAssistent.Controls.Add(Me.pge1Objekt)
        Me.tabAssistent.Controls.Add(Me.pge2Konvention)
        Me.tabAssistent.Controls.Add(Me.pge3OptionenAllg)
        Me.tabAssistent.Controls.Add(Me.pge4OptionenUmfang)
        Me.tabAssistent.HotTrack = True
        Me.tabAssistent.ItemSize = New System.Drawing.Size(160, 18)
        Me.tabAssistent.Location = New System.Drawing.Point(12, 12)
        Me.tabAssistent.Name = "tabAssistent"
        Me.tabAssistent.SelectedIndex = 0
        Me.tabAssistent.ShowToolTips = True
        Me.tabAssistent.Size = New System.Drawing.Size(660, 245)
        Me.tabAssistent.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabAssistent.TabIndex = 1
        '
        'pge1Objekt
        '
        Me.pge1Objekt.Controls.Add(Me.lblObjektName)
        Me.pge1Objekt.Controls.Add(Me.lblObjektArt)
        Me.pge1Objekt.Controls.Add(Me.cboObjektName)
        Me.pge1Objekt.Controls.Add(Me.cboObjektArt)
        Me.pge1Objekt.Location = New System.Drawing.Point(4, 22)
        Me.pge1Objekt.Name = "pge1Objekt"
        Me.pge1Objekt.Padding = New System.Windows.Forms.Padding(3)
        Me.pge1Objekt.Size = New System.Drawing.Size(652, 219)
        Me.pge1Objekt.TabIndex = 0
        Me.pge1Objekt.Text = "Objekt auswählen"
        Me.pge1Objekt.ToolTipText = "Objekt, dessen Steuerelemente umbenannt werden sollen, auswählen."
        Me.pge1Objekt.UseVisualStyleBackColor = True
        '
        'lblObjektName
        '
        Me.lblObjektName.AutoSize = True
        Me.lblObjektName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjektName.ForeColor = System.Drawing.Color.Maroon
        Me.lblObjektName.Location = New System.Drawing.Point(146, 123)
        Me.lblObjektName.Name = "lblObjektName"
        Me.lblObjektName.Size = New System.Drawing.Size(176, 13)
        Me.lblObjektName.TabIndex = 4
        Me.lblObjektName.Text = "1b. Name des Objekts wählen"
        '
        'lblObjektArt
        '
        Me.lblObjektArt.AutoSize = True
        Me.lblObjektArt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjektArt.ForeColor = System.Drawing.Color.Maroon
        Me.lblObjektArt.Location = New System.Drawing.Point(146, 47)
        Me.lblObjektArt.Name = "lblObjektArt"
        Me.lblObjektArt.Size = New System.Drawing.Size(130, 13)
        Me.lblObjektArt.TabIndex = 3
        Me.lblObjektArt.Text = "1a. Objekt-Art wählen"
        '
        'cboObjektName
        '
        Me.cboObjektName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjektName.FormattingEnabled = True
        Me.cboObjektName.Items.AddRange(New Object() {"(bitte auswählen)"})
        Me.cboObjektName.Location = New System.Drawing.Point(149, 150)
        Me.cboObjektName.Name = "cboObjektName"
        Me.cboObjektName.Size = New System.Drawing.Size(188, 21)
        Me.cboObjektName.Sorted = True
        Me.cboObjektName.TabIndex = 2
        '
        'cboObjektArt
        '
        Me.cboObjektArt.DisplayMember = "0"
        Me.cboObjektArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjektArt.FormattingEnabled = True
        Me.cboObjektArt.Items.AddRange(New Object() {"(bitte auswählen)", "Formular", "Bericht"})
        Me.cboObjektArt.Location = New System.Drawing.Point(149, 72)
        Me.cboObjektArt.Name = "cboObjektArt"
        Me.cboObjektArt.Size = New System.Drawing.Size(111, 21)
        Me.cboObjektArt.TabIndex = 1
        Me.cboObjektArt.ValueMember = "0"
        '
        'pge2Konvention
        '
        Me.pge2Konvention.Controls.Add(Me.lblNamensKonvention)
        Me.pge2Konvention.Controls.Add(Me.cboNamensKonvention)
        Me.pge2Konvention.Controls.Add(Me.cmdKonventionStandard)
        Me.pge2Konvention.Controls.Add(Me.cmdKonventionLoeschen)
        Me.pge2Konvention.Controls.Add(Me.cmdKonventionHinzufuegen)
        Me.pge2Konvention.Controls.Add(Me.cmdKonventionSpeichern)
        Me.pge2Konvention.Controls.Add(Me.chkStandard)
        Me.pge2Konvention.Controls.Add(Me.txtNavSchaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.txtNavSteuerelement)
        Me.pge2Konvention.Controls.Add(Me.lblNavSchaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.lblNavSteuerelement)
        Me.pge2Konvention.Controls.Add(Me.lblWebBrowser)
        Me.pge2Konvention.Controls.Add(Me.txtWebBrowser)
        Me.pge2Konvention.Controls.Add(Me.lblLeereZelle)
        Me.pge2Konvention.Controls.Add(Me.txtLeereZelle)
        Me.pge2Konvention.Controls.Add(Me.txtLinie)
        Me.pge2Konvention.Controls.Add(Me.txtRechteck)
        Me.pge2Konvention.Controls.Add(Me.txtZusatzsteuerelement)
        Me.pge2Konvention.Controls.Add(Me.txtAnlage)
        Me.pge2Konvention.Controls.Add(Me.txtUnterbericht)
        Me.pge2Konvention.Controls.Add(Me.lblAnlage)
        Me.pge2Konvention.Controls.Add(Me.lblRechteck)
        Me.pge2Konvention.Controls.Add(Me.lblZusatzsteuerelement)
        Me.pge2Konvention.Controls.Add(Me.lblLinie)
        Me.pge2Konvention.Controls.Add(Me.lblUnterbericht)
        Me.pge2Konvention.Controls.Add(Me.lblUnterformular)
        Me.pge2Konvention.Controls.Add(Me.txtUnterformular)
        Me.pge2Konvention.Controls.Add(Me.lblRegisterblatt)
        Me.pge2Konvention.Controls.Add(Me.txtRegisterblatt)
        Me.pge2Konvention.Controls.Add(Me.txtOLEObjektfeld)
        Me.pge2Konvention.Controls.Add(Me.txtGebObjektfeld)
        Me.pge2Konvention.Controls.Add(Me.txtSeitenumbruch)
        Me.pge2Konvention.Controls.Add(Me.txtRegistersteuerelement)
        Me.pge2Konvention.Controls.Add(Me.txtBild)
        Me.pge2Konvention.Controls.Add(Me.lblRegistersteuerelement)
        Me.pge2Konvention.Controls.Add(Me.lblGebObjektfeld)
        Me.pge2Konvention.Controls.Add(Me.lblSeitenumbruch)
        Me.pge2Konvention.Controls.Add(Me.lblOLEObjektfeld)
        Me.pge2Konvention.Controls.Add(Me.lblBild)
        Me.pge2Konvention.Controls.Add(Me.lblBefehlsschaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.txtBefehlsschaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.lblListenfeld)
        Me.pge2Konvention.Controls.Add(Me.txtListenfeld)
        Me.pge2Konvention.Controls.Add(Me.txtOptionsfeld)
        Me.pge2Konvention.Controls.Add(Me.txtKontrollkaestchen)
        Me.pge2Konvention.Controls.Add(Me.txtUmschaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.txtKombinationsfeld)
        Me.pge2Konvention.Controls.Add(Me.txtOptionsgruppe)
        Me.pge2Konvention.Controls.Add(Me.lblKombinationsfeld)
        Me.pge2Konvention.Controls.Add(Me.lblKontrollkaestchen)
        Me.pge2Konvention.Controls.Add(Me.lblUmschaltflaeche)
        Me.pge2Konvention.Controls.Add(Me.lblOptionsfeld)
        Me.pge2Konvention.Controls.Add(Me.lblOptionsgruppe)
        Me.pge2Konvention.Controls.Add(Me.lblBezeichnungsfeld)
        Me.pge2Konvention.Controls.Add(Me.txtBezeichnungsfeld)
        Me.pge2Konvention.Controls.Add(Me.lblTextfeld)
        Me.pge2Konvention.Controls.Add(Me.txtTextfeld)
        Me.pge2Konvention.Controls.Add(Me.ShapeContainer1)
        Me.pge2Konvention.Location = New System.Drawing.Point(4, 22)
        Me.pge2Konvention.Name = "pge2Konvention"
        Me.pge2Konvention.Padding = New System.Windows.Forms.Padding(3)
        Me.pge2Konvention.Size = New System.Drawing.Size(652, 219)
        Me.pge2Konvention.TabIndex = 1
        Me.pge2Konvention.Text = "Namenskonvention"
        Me.pge2Konvention.ToolTipText = "Namenskonvetion auswählen und beabeiten."
        Me.pge2Konvention.UseVisualStyleBackColor = True
        '
        'lblNamensKonvention
        '
        Me.lblNamensKonvention.AutoSize = True
        Me.lblNamensKonvention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNamensKonvention.ForeColor = System.Drawing.Color.Maroon
        Me.lblNamensKonvention.Location = New System.Drawing.Point(50, 13)
        Me.lblNamensKonvention.Name = "lblNamensKonvention"
        Me.lblNamensKonvention.Size = New System.Drawing.Size(194, 13)
        Me.lblNamensKonvention.TabIndex = 63
        Me.lblNamensKonvention.Text = "2. Namenskonvention auswählen"
        '
        'cboNamensKonvention
        '
        Me.cboNamensKonvention.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNamensKonvention.FormattingEnabled = True
        Me.cboNamensKonvention.Location = New System.Drawing.Point(250, 10)
        Me.cboNamensKonvention.Name = "cboNamensKonvention"
        Me.cboNamensKonvention.Size = New System.Drawing.Size(142, 21)
        Me.cboNamensKonvention.TabIndex = 4
        '
        'cmdKonventionStandard
        '
        Me.cmdKonventionStandard.Image = CType(resources.GetObject("cmdKonventionStandard.Image"), System.Drawing.Image)
        Me.cmdKonventionStandard.Location = New System.Drawing.Point(601, 171)
        Me.cmdKonventionStandard.Name = "cmdKonventionStandard"
        Me.cmdKonventionStandard.Size = New System.Drawing.Size(38, 37)
        Me.cmdKonventionStandard.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.cmdKonventionStandard, "Konvention als Standard festlegen.")
        Me.cmdKonventionStandard.UseVisualStyleBackColor = True
        '
        'cmdKonventionLoeschen
        '
        Me.cmdKonventionLoeschen.Image = CType(resources.GetObject("cmdKonventionLoeschen.Image"), System.Drawing.Image)
        Me.cmdKonventionLoeschen.Location = New System.Drawing.Point(601, 117)
        Me.cmdKonventionLoeschen.Name = "cmdKonventionLoeschen"
        Me.cmdKonventionLoeschen.Size = New System.Drawing.Size(38, 37)
        Me.cmdKonventionLoeschen.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.cmdKonventionLoeschen, "Konvention löschen")
        Me.cmdKonventionLoeschen.UseVisualStyleBackColor = True
        '
        'cmdKonventionHinzufuegen
        '
        Me.cmdKonventionHinzufuegen.Image = CType(resources.GetObject("cmdKonventionHinzufuegen.Image"), System.Drawing.Image)
        Me.cmdKonventionHinzufuegen.Location = New System.Drawing.Point(601, 62)
        Me.cmdKonventionHinzufuegen.Name = "cmdKonventionHinzufuegen"
        Me.cmdKonventionHinzufuegen.Size = New System.Drawing.Size(38, 37)
        Me.cmdKonventionHinzufuegen.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.cmdKonventionHinzufuegen, "Konvention hinzufügen")
        Me.cmdKonventionHinzufuegen.UseVisualStyleBackColor = True
        '
        'cmdKonventionSpeichern
        '
        Me.cmdKonventionSpeichern.Image = CType(resources.GetObject("cmdKonventionSpeichern.Image"), System.Drawing.Image)
        Me.cmdKonventionSpeichern.Location = New System.Drawing.Point(601, 8)
        Me.cmdKonventionSpeichern.Name = "cmdKonventionSpeichern"
        Me.cmdKonventionSpeichern.Size = New System.Drawing.Size(38, 37)
        Me.cmdKonventionSpeichern.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cmdKonventionSpeichern, "Konvention speichern.")
        Me.cmdKonventionSpeichern.UseVisualStyleBackColor = True
        '
        'chkStandard
        '
        Me.chkStandard.AutoCheck = False
        Me.chkStandard.AutoSize = True
        Me.chkStandard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStandard.Location = New System.Drawing.Point(492, 182)
        Me.chkStandard.Name = "chkStandard"
        Me.chkStandard.Size = New System.Drawing.Size(69, 17)
        Me.chkStandard.TabIndex = 32
        Me.chkStandard.Text = "Standard"
        Me.chkStandard.UseVisualStyleBackColor = True
        '
        'txtNavSchaltflaeche
        '
        Me.txtNavSchaltflaeche.Location = New System.Drawing.Point(549, 113)
        Me.txtNavSchaltflaeche.Name = "txtNavSchaltflaeche"
        Me.txtNavSchaltflaeche.Size = New System.Drawing.Size(33, 20)
        Me.txtNavSchaltflaeche.TabIndex = 29
        '
        'txtNavSteuerelement
        '
        Me.txtNavSteuerelement.Location = New System.Drawing.Point(549, 91)
        Me.txtNavSteuerelement.Name = "txtNavSteuerelement"
        Me.txtNavSteuerelement.Size = New System.Drawing.Size(33, 20)
        Me.txtNavSteuerelement.TabIndex = 28
        '
        'lblNavSchaltflaeche
        '
        Me.lblNavSchaltflaeche.AutoSize = True
        Me.lblNavSchaltflaeche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavSchaltflaeche.Location = New System.Drawing.Point(448, 116)
        Me.lblNavSchaltflaeche.Name = "lblNavSchaltflaeche"
        Me.lblNavSchaltflaeche.Size = New System.Drawing.Size(92, 13)
        Me.lblNavSchaltflaeche.TabIndex = 47
        Me.lblNavSchaltflaeche.Text = "Nav.-Schaltfläche"
        '
        'lblNavSteuerelement
        '
        Me.lblNavSteuerelement.AutoSize = True
        Me.lblNavSteuerelement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavSteuerelement.Location = New System.Drawing.Point(448, 94)
        Me.lblNavSteuerelement.Name = "lblNavSteuerelement"
        Me.lblNavSteuerelement.Size = New System.Drawing.Size(89, 13)
        Me.lblNavSteuerelement.TabIndex = 46
        Me.lblNavSteuerelement.Text = "Nav.-Steuerelem."
        '
        'lblWebBrowser
        '
        Me.lblWebBrowser.AutoSize = True
        Me.lblWebBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebBrowser.Location = New System.Drawing.Point(448, 72)
        Me.lblWebBrowser.Name = "lblWebBrowser"
        Me.lblWebBrowser.Size = New System.Drawing.Size(67, 13)
        Me.lblWebBrowser.TabIndex = 45
        Me.lblWebBrowser.Text = "Webbrowser"
        '
        'txtWebBrowser
        '
        Me.txtWebBrowser.Location = New System.Drawing.Point(549, 69)
        Me.txtWebBrowser.Name = "txtWebBrowser"
        Me.txtWebBrowser.Size = New System.Drawing.Size(33, 20)
        Me.txtWebBrowser.TabIndex = 27
        '
        'lblLeereZelle
        '
        Me.lblLeereZelle.AutoSize = True
        Me.lblLeereZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeereZelle.Location = New System.Drawing.Point(448, 50)
        Me.lblLeereZelle.Name = "lblLeereZelle"
        Me.lblLeereZelle.Size = New System.Drawing.Size(60, 13)
        Me.lblLeereZelle.TabIndex = 43
        Me.lblLeereZelle.Text = "Leere Zelle"
        '
        'txtLeereZelle
        '
        Me.txtLeereZelle.Location = New System.Drawing.Point(549, 47)
        Me.txtLeereZelle.Name = "txtLeereZelle"
        Me.txtLeereZelle.Size = New System.Drawing.Size(33, 20)
        Me.txtLeereZelle.TabIndex = 26
        '
        'txtLinie
        '
        Me.txtLinie.Location = New System.Drawing.Point(400, 114)
        Me.txtLinie.Name = "txtLinie"
        Me.txtLinie.Size = New System.Drawing.Size(33, 20)
        Me.txtLinie.TabIndex = 22
        '
        'txtRechteck
        '
        Me.txtRechteck.Location = New System.Drawing.Point(400, 136)
        Me.txtRechteck.Name = "txtRechteck"
        Me.txtRechteck.Size = New System.Drawing.Size(33, 20)
        Me.txtRechteck.TabIndex = 23
        '
        'txtZusatzsteuerelement
        '
        Me.txtZusatzsteuerelement.Location = New System.Drawing.Point(400, 158)
        Me.txtZusatzsteuerelement.Name = "txtZusatzsteuerelement"
        Me.txtZusatzsteuerelement.Size = New System.Drawing.Size(33, 20)
        Me.txtZusatzsteuerelement.TabIndex = 24
        '
        'txtAnlage
        '
        Me.txtAnlage.Location = New System.Drawing.Point(400, 181)
        Me.txtAnlage.Name = "txtAnlage"
        Me.txtAnlage.Size = New System.Drawing.Size(33, 20)
        Me.txtAnlage.TabIndex = 25
        '
        'txtUnterbericht
        '
        Me.txtUnterbericht.Location = New System.Drawing.Point(400, 92)
        Me.txtUnterbericht.Name = "txtUnterbericht"
        Me.txtUnterbericht.Size = New System.Drawing.Size(33, 20)
        Me.txtUnterbericht.TabIndex = 21
        '
        'lblAnlage
        '
        Me.lblAnlage.AutoSize = True
        Me.lblAnlage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnlage.Location = New System.Drawing.Point(299, 184)
        Me.lblAnlage.Name = "lblAnlage"
        Me.lblAnlage.Size = New System.Drawing.Size(40, 13)
        Me.lblAnlage.TabIndex = 36
        Me.lblAnlage.Text = "Anlage"
        '
        'lblRechteck
        '
        Me.lblRechteck.AutoSize = True
        Me.lblRechteck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRechteck.Location = New System.Drawing.Point(299, 139)
        Me.lblRechteck.Name = "lblRechteck"
        Me.lblRechteck.Size = New System.Drawing.Size(54, 13)
        Me.lblRechteck.TabIndex = 35
        Me.lblRechteck.Text = "Rechteck"
        '
        'lblZusatzsteuerelement
        '
        Me.lblZusatzsteuerelement.AutoSize = True
        Me.lblZusatzsteuerelement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZusatzsteuerelement.Location = New System.Drawing.Point(299, 161)
        Me.lblZusatzsteuerelement.Name = "lblZusatzsteuerelement"
        Me.lblZusatzsteuerelement.Size = New System.Drawing.Size(93, 13)
        Me.lblZusatzsteuerelement.TabIndex = 34
        Me.lblZusatzsteuerelement.Text = "Zusatzsteuerelem."
        '
        'lblLinie
        '
        Me.lblLinie.AutoSize = True
        Me.lblLinie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinie.Location = New System.Drawing.Point(299, 117)
        Me.lblLinie.Name = "lblLinie"
        Me.lblLinie.Size = New System.Drawing.Size(29, 13)
        Me.lblLinie.TabIndex = 33
        Me.lblLinie.Text = "Linie"
        '
        'lblUnterbericht
        '
        Me.lblUnterbericht.AutoSize = True
        Me.lblUnterbericht.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnterbericht.Location = New System.Drawing.Point(299, 95)
        Me.lblUnterbericht.Name = "lblUnterbericht"
        Me.lblUnterbericht.Size = New System.Drawing.Size(65, 13)
        Me.lblUnterbericht.TabIndex = 32
        Me.lblUnterbericht.Text = "Unterbericht"
        '
        'lblUnterformular
        '
        Me.lblUnterformular.AutoSize = True
        Me.lblUnterformular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnterformular.Location = New System.Drawing.Point(299, 73)
        Me.lblUnterformular.Name = "lblUnterformular"
        Me.lblUnterformular.Size = New System.Drawing.Size(70, 13)
        Me.lblUnterformular.TabIndex = 31
        Me.lblUnterformular.Text = "Unterformular"
        '
        'txtUnterformular
        '
        Me.txtUnterformular.Location = New System.Drawing.Point(400, 70)
        Me.txtUnterformular.Name = "txtUnterformular"
        Me.txtUnterformular.Size = New System.Drawing.Size(33, 20)
        Me.txtUnterformular.TabIndex = 20
        '
        'lblRegisterblatt
        '
        Me.lblRegisterblatt.AutoSize = True
        Me.lblRegisterblatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisterblatt.Location = New System.Drawing.Point(299, 51)
        Me.lblRegisterblatt.Name = "lblRegisterblatt"
        Me.lblRegisterblatt.Size = New System.Drawing.Size(66, 13)
        Me.lblRegisterblatt.TabIndex = 29
        Me.lblRegisterblatt.Text = "Registerblatt"
        '
        'txtRegisterblatt
        '
        Me.txtRegisterblatt.Location = New System.Drawing.Point(400, 48)
        Me.txtRegisterblatt.Name = "txtRegisterblatt"
        Me.txtRegisterblatt.Size = New System.Drawing.Size(33, 20)
        Me.txtRegisterblatt.TabIndex = 19
        '
        'txtOLEObjektfeld
        '
        Me.txtOLEObjektfeld.Location = New System.Drawing.Point(250, 113)
        Me.txtOLEObjektfeld.Name = "txtOLEObjektfeld"
        Me.txtOLEObjektfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtOLEObjektfeld.TabIndex = 15
        '
        'txtGebObjektfeld
        '
        Me.txtGebObjektfeld.Location = New System.Drawing.Point(250, 135)
        Me.txtGebObjektfeld.Name = "txtGebObjektfeld"
        Me.txtGebObjektfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtGebObjektfeld.TabIndex = 16
        '
        'txtSeitenumbruch
        '
        Me.txtSeitenumbruch.Location = New System.Drawing.Point(250, 157)
        Me.txtSeitenumbruch.Name = "txtSeitenumbruch"
        Me.txtSeitenumbruch.Size = New System.Drawing.Size(33, 20)
        Me.txtSeitenumbruch.TabIndex = 17
        '
        'txtRegistersteuerelement
        '
        Me.txtRegistersteuerelement.Location = New System.Drawing.Point(250, 180)
        Me.txtRegistersteuerelement.Name = "txtRegistersteuerelement"
        Me.txtRegistersteuerelement.Size = New System.Drawing.Size(33, 20)
        Me.txtRegistersteuerelement.TabIndex = 18
        '
        'txtBild
        '
        Me.txtBild.Location = New System.Drawing.Point(250, 91)
        Me.txtBild.Name = "txtBild"
        Me.txtBild.Size = New System.Drawing.Size(33, 20)
        Me.txtBild.TabIndex = 14
        '
        'lblRegistersteuerelement
        '
        Me.lblRegistersteuerelement.AutoSize = True
        Me.lblRegistersteuerelement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistersteuerelement.Location = New System.Drawing.Point(149, 183)
        Me.lblRegistersteuerelement.Name = "lblRegistersteuerelement"
        Me.lblRegistersteuerelement.Size = New System.Drawing.Size(100, 13)
        Me.lblRegistersteuerelement.TabIndex = 22
        Me.lblRegistersteuerelement.Text = "Registersteuerelem."
        '
        'lblGebObjektfeld
        '
        Me.lblGebObjektfeld.AutoSize = True
        Me.lblGebObjektfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGebObjektfeld.Location = New System.Drawing.Point(149, 138)
        Me.lblGebObjektfeld.Name = "lblGebObjektfeld"
        Me.lblGebObjektfeld.Size = New System.Drawing.Size(81, 13)
        Me.lblGebObjektfeld.TabIndex = 21
        Me.lblGebObjektfeld.Text = "Geb. Objektfeld"
        '
        'lblSeitenumbruch
        '
        Me.lblSeitenumbruch.AutoSize = True
        Me.lblSeitenumbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeitenumbruch.Location = New System.Drawing.Point(149, 160)
        Me.lblSeitenumbruch.Name = "lblSeitenumbruch"
        Me.lblSeitenumbruch.Size = New System.Drawing.Size(78, 13)
        Me.lblSeitenumbruch.TabIndex = 20
        Me.lblSeitenumbruch.Text = "Seitenumbruch"
        '
        'lblOLEObjektfeld
        '
        Me.lblOLEObjektfeld.AutoSize = True
        Me.lblOLEObjektfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOLEObjektfeld.Location = New System.Drawing.Point(149, 116)
        Me.lblOLEObjektfeld.Name = "lblOLEObjektfeld"
        Me.lblOLEObjektfeld.Size = New System.Drawing.Size(79, 13)
        Me.lblOLEObjektfeld.TabIndex = 19
        Me.lblOLEObjektfeld.Text = "OLE-Objektfeld"
        '
        'lblBild
        '
        Me.lblBild.AutoSize = True
        Me.lblBild.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBild.Location = New System.Drawing.Point(149, 94)
        Me.lblBild.Name = "lblBild"
        Me.lblBild.Size = New System.Drawing.Size(24, 13)
        Me.lblBild.TabIndex = 18
        Me.lblBild.Text = "Bild"
        '
        'lblBefehlsschaltflaeche
        '
        Me.lblBefehlsschaltflaeche.AutoSize = True
        Me.lblBefehlsschaltflaeche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBefehlsschaltflaeche.Location = New System.Drawing.Point(149, 72)
        Me.lblBefehlsschaltflaeche.Name = "lblBefehlsschaltflaeche"
        Me.lblBefehlsschaltflaeche.Size = New System.Drawing.Size(99, 13)
        Me.lblBefehlsschaltflaeche.TabIndex = 17
        Me.lblBefehlsschaltflaeche.Text = "Befehlsschaltfläche"
        '
        'txtBefehlsschaltflaeche
        '
        Me.txtBefehlsschaltflaeche.Location = New System.Drawing.Point(250, 69)
        Me.txtBefehlsschaltflaeche.Name = "txtBefehlsschaltflaeche"
        Me.txtBefehlsschaltflaeche.Size = New System.Drawing.Size(33, 20)
        Me.txtBefehlsschaltflaeche.TabIndex = 13
        '
        'lblListenfeld
        '
        Me.lblListenfeld.AutoSize = True
        Me.lblListenfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListenfeld.Location = New System.Drawing.Point(149, 50)
        Me.lblListenfeld.Name = "lblListenfeld"
        Me.lblListenfeld.Size = New System.Drawing.Size(52, 13)
        Me.lblListenfeld.TabIndex = 15
        Me.lblListenfeld.Text = "Listenfeld"
        '
        'txtListenfeld
        '
        Me.txtListenfeld.Location = New System.Drawing.Point(250, 47)
        Me.txtListenfeld.Name = "txtListenfeld"
        Me.txtListenfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtListenfeld.TabIndex = 12
        '
        'txtOptionsfeld
        '
        Me.txtOptionsfeld.Location = New System.Drawing.Point(105, 114)
        Me.txtOptionsfeld.Name = "txtOptionsfeld"
        Me.txtOptionsfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtOptionsfeld.TabIndex = 8
        '
        'txtKontrollkaestchen
        '
        Me.txtKontrollkaestchen.Location = New System.Drawing.Point(105, 136)
        Me.txtKontrollkaestchen.Name = "txtKontrollkaestchen"
        Me.txtKontrollkaestchen.Size = New System.Drawing.Size(33, 20)
        Me.txtKontrollkaestchen.TabIndex = 9
        '
        'txtUmschaltflaeche
        '
        Me.txtUmschaltflaeche.Location = New System.Drawing.Point(105, 158)
        Me.txtUmschaltflaeche.Name = "txtUmschaltflaeche"
        Me.txtUmschaltflaeche.Size = New System.Drawing.Size(33, 20)
        Me.txtUmschaltflaeche.TabIndex = 10
        '
        'txtKombinationsfeld
        '
        Me.txtKombinationsfeld.Location = New System.Drawing.Point(105, 180)
        Me.txtKombinationsfeld.Name = "txtKombinationsfeld"
        Me.txtKombinationsfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtKombinationsfeld.TabIndex = 11
        '
        'txtOptionsgruppe
        '
        Me.txtOptionsgruppe.Location = New System.Drawing.Point(105, 92)
        Me.txtOptionsgruppe.Name = "txtOptionsgruppe"
        Me.txtOptionsgruppe.Size = New System.Drawing.Size(33, 20)
        Me.txtOptionsgruppe.TabIndex = 7
        '
        'lblKombinationsfeld
        '
        Me.lblKombinationsfeld.AutoSize = True
        Me.lblKombinationsfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKombinationsfeld.Location = New System.Drawing.Point(11, 183)
        Me.lblKombinationsfeld.Name = "lblKombinationsfeld"
        Me.lblKombinationsfeld.Size = New System.Drawing.Size(87, 13)
        Me.lblKombinationsfeld.TabIndex = 8
        Me.lblKombinationsfeld.Text = "Kombinationsfeld"
        '
        'lblKontrollkaestchen
        '
        Me.lblKontrollkaestchen.AutoSize = True
        Me.lblKontrollkaestchen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKontrollkaestchen.Location = New System.Drawing.Point(11, 139)
        Me.lblKontrollkaestchen.Name = "lblKontrollkaestchen"
        Me.lblKontrollkaestchen.Size = New System.Drawing.Size(86, 13)
        Me.lblKontrollkaestchen.TabIndex = 7
        Me.lblKontrollkaestchen.Text = "Kontrollkästchen"
        '
        'lblUmschaltflaeche
        '
        Me.lblUmschaltflaeche.AutoSize = True
        Me.lblUmschaltflaeche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUmschaltflaeche.Location = New System.Drawing.Point(11, 161)
        Me.lblUmschaltflaeche.Name = "lblUmschaltflaeche"
        Me.lblUmschaltflaeche.Size = New System.Drawing.Size(80, 13)
        Me.lblUmschaltflaeche.TabIndex = 6
        Me.lblUmschaltflaeche.Text = "Umschaltfläche"
        '
        'lblOptionsfeld
        '
        Me.lblOptionsfeld.AutoSize = True
        Me.lblOptionsfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionsfeld.Location = New System.Drawing.Point(11, 117)
        Me.lblOptionsfeld.Name = "lblOptionsfeld"
        Me.lblOptionsfeld.Size = New System.Drawing.Size(60, 13)
        Me.lblOptionsfeld.TabIndex = 5
        Me.lblOptionsfeld.Text = "Optionsfeld"
        '
        'lblOptionsgruppe
        '
        Me.lblOptionsgruppe.AutoSize = True
        Me.lblOptionsgruppe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionsgruppe.Location = New System.Drawing.Point(11, 95)
        Me.lblOptionsgruppe.Name = "lblOptionsgruppe"
        Me.lblOptionsgruppe.Size = New System.Drawing.Size(76, 13)
        Me.lblOptionsgruppe.TabIndex = 4
        Me.lblOptionsgruppe.Text = "Optionsgruppe"
        '
        'lblBezeichnungsfeld
        '
        Me.lblBezeichnungsfeld.AutoSize = True
        Me.lblBezeichnungsfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBezeichnungsfeld.Location = New System.Drawing.Point(11, 73)
        Me.lblBezeichnungsfeld.Name = "lblBezeichnungsfeld"
        Me.lblBezeichnungsfeld.Size = New System.Drawing.Size(91, 13)
        Me.lblBezeichnungsfeld.TabIndex = 3
        Me.lblBezeichnungsfeld.Text = "Bezeichnungsfeld"
        '
        'txtBezeichnungsfeld
        '
        Me.txtBezeichnungsfeld.Location = New System.Drawing.Point(105, 70)
        Me.txtBezeichnungsfeld.Name = "txtBezeichnungsfeld"
        Me.txtBezeichnungsfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtBezeichnungsfeld.TabIndex = 6
        '
        'lblTextfeld
        '
        Me.lblTextfeld.AutoSize = True
        Me.lblTextfeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextfeld.Location = New System.Drawing.Point(11, 51)
        Me.lblTextfeld.Name = "lblTextfeld"
        Me.lblTextfeld.Size = New System.Drawing.Size(45, 13)
        Me.lblTextfeld.TabIndex = 1
        Me.lblTextfeld.Text = "Textfeld"
        '
        'txtTextfeld
        '
        Me.txtTextfeld.Location = New System.Drawing.Point(105, 48)
        Me.txtTextfeld.Name = "txtTextfeld"
        Me.txtTextfeld.Size = New System.Drawing.Size(33, 20)
        Me.txtTextfeld.TabIndex = 5
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.recNamenskonvention})
        Me.ShapeContainer1.Size = New System.Drawing.Size(646, 213)
        Me.ShapeContainer1.TabIndex = 61
        Me.ShapeContainer1.TabStop = False
        '
        'recNamenskonvention
        '
        Me.recNamenskonvention.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recNamenskonvention.Location = New System.Drawing.Point(5, 36)
        Me.recNamenskonvention.Name = "recNamenskonvention"
        Me.recNamenskonvention.Size = New System.Drawing.Size(582, 168)
        '
        'pge3OptionenAllg
        '
        Me.pge3OptionenAllg.Controls.Add(Me.cmdOptAllgSpeichern)
        Me.pge3OptionenAllg.Controls.Add(Me.txtDataFieldPraefix)
        Me.pge3OptionenAllg.Controls.Add(Me.chkIgnoreDataFieldPraefix)
        Me.pge3OptionenAllg.Controls.Add(Me.chkNumberControls)
        Me.pge3OptionenAllg.Controls.Add(Me.chkOverrideTag)
        Me.pge3OptionenAllg.Controls.Add(Me.chkSaveOldName)
        Me.pge3OptionenAllg.Controls.Add(Me.lblOptionenAllg)
        Me.pge3OptionenAllg.Controls.Add(Me.ShapeContainer2)
        Me.pge3OptionenAllg.Location = New System.Drawing.Point(4, 22)
        Me.pge3OptionenAllg.Name = "pge3OptionenAllg"
        Me.pge3OptionenAllg.Padding = New System.Windows.Forms.Padding(3)
        Me.pge3OptionenAllg.Size = New System.Drawing.Size(652, 219)
        Me.pge3OptionenAllg.TabIndex = 2
        Me.pge3OptionenAllg.Text = "Optionen (Allgemein)"
        Me.pge3OptionenAllg.ToolTipText = "Allgemeine Optionen festlegen."
        Me.pge3OptionenAllg.UseVisualStyleBackColor = True
        '
        'cmdOptAllgSpeichern
        '
        Me.cmdOptAllgSpeichern.Image = CType(resources.GetObject("cmdOptAllgSpeichern.Image"), System.Drawing.Image)
        Me.cmdOptAllgSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOptAllgSpeichern.Location = New System.Drawing.Point(429, 181)
        Me.cmdOptAllgSpeichern.Name = "cmdOptAllgSpeichern"
        Me.cmdOptAllgSpeichern.Size = New System.Drawing.Size(128, 24)
        Me.cmdOptAllgSpeichern.TabIndex = 45
        Me.cmdOptAllgSpeichern.Text = "Optionen speichern"
        Me.cmdOptAllgSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmdOptAllgSpeichern, "Optionen (Allgemein) speichern.")
        Me.cmdOptAllgSpeichern.UseVisualStyleBackColor = True
        '
        'txtDataFieldPraefix
        '
        Me.txtDataFieldPraefix.Location = New System.Drawing.Point(388, 97)
        Me.txtDataFieldPraefix.Name = "txtDataFieldPraefix"
        Me.txtDataFieldPraefix.Size = New System.Drawing.Size(142, 20)
        Me.txtDataFieldPraefix.TabIndex = 44
        '
        'chkIgnoreDataFieldPraefix
        '
        Me.chkIgnoreDataFieldPraefix.AutoSize = True
        Me.chkIgnoreDataFieldPraefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIgnoreDataFieldPraefix.Location = New System.Drawing.Point(370, 73)
        Me.chkIgnoreDataFieldPraefix.Name = "chkIgnoreDataFieldPraefix"
        Me.chkIgnoreDataFieldPraefix.Size = New System.Drawing.Size(152, 17)
        Me.chkIgnoreDataFieldPraefix.TabIndex = 43
        Me.chkIgnoreDataFieldPraefix.Text = "Datenfeldpräfixe ignorieren"
        Me.chkIgnoreDataFieldPraefix.UseVisualStyleBackColor = True
        '
        'chkNumberControls
        '
        Me.chkNumberControls.AutoSize = True
        Me.chkNumberControls.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNumberControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNumberControls.Location = New System.Drawing.Point(92, 148)
        Me.chkNumberControls.Name = "chkNumberControls"
        Me.chkNumberControls.Size = New System.Drawing.Size(227, 43)
        Me.chkNumberControls.TabIndex = 42
        Me.chkNumberControls.Text = "Steuerelemente, die keine Daten anzeigen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und keine Aufschrift haben (z.B. Linien)," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "durchnummerieren."
        Me.chkNumberControls.UseVisualStyleBackColor = True
        '
        'chkOverrideTag
        '
        Me.chkOverrideTag.AutoSize = True
        Me.chkOverrideTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverrideTag.Location = New System.Drawing.Point(110, 97)
        Me.chkOverrideTag.Name = "chkOverrideTag"
        Me.chkOverrideTag.Size = New System.Drawing.Size(160, 17)
        Me.chkOverrideTag.TabIndex = 41
        Me.chkOverrideTag.Text = "Werte im Tag überschreiben"
        Me.chkOverrideTag.UseVisualStyleBackColor = True
        '
        'chkSaveOldName
        '
        Me.chkSaveOldName.AutoSize = True
        Me.chkSaveOldName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveOldName.Location = New System.Drawing.Point(92, 73)
        Me.chkSaveOldName.Name = "chkSaveOldName"
        Me.chkSaveOldName.Size = New System.Drawing.Size(201, 17)
        Me.chkSaveOldName.TabIndex = 40
        Me.chkSaveOldName.Text = "bisherigen Namen (im Tag) speichern"
        Me.chkSaveOldName.UseVisualStyleBackColor = True
        '
        'lblOptionenAllg
        '
        Me.lblOptionenAllg.AutoSize = True
        Me.lblOptionenAllg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionenAllg.ForeColor = System.Drawing.Color.Maroon
        Me.lblOptionenAllg.Location = New System.Drawing.Point(89, 26)
        Me.lblOptionenAllg.Name = "lblOptionenAllg"
        Me.lblOptionenAllg.Size = New System.Drawing.Size(166, 13)
        Me.lblOptionenAllg.TabIndex = 64
        Me.lblOptionenAllg.Text = "3. Optionen (Allg.) festlegen"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.recNumberControls, Me.recSaveOldName, Me.recIgnoreDataFieldPraefix})
        Me.ShapeContainer2.Size = New System.Drawing.Size(646, 213)
        Me.ShapeContainer2.TabIndex = 70
        Me.ShapeContainer2.TabStop = False
        '
        'recNumberControls
        '
        Me.recNumberControls.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recNumberControls.Location = New System.Drawing.Point(81, 138)
        Me.recNumberControls.Name = "recNumberControls"
        Me.recNumberControls.Size = New System.Drawing.Size(246, 63)
        '
        'recSaveOldName
        '
        Me.recSaveOldName.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recSaveOldName.Location = New System.Drawing.Point(81, 52)
        Me.recSaveOldName.Name = "recSaveOldName"
        Me.recSaveOldName.Size = New System.Drawing.Size(246, 73)
        '
        'recIgnoreDataFieldPraefix
        '
        Me.recIgnoreDataFieldPraefix.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recIgnoreDataFieldPraefix.Location = New System.Drawing.Point(356, 52)
        Me.recIgnoreDataFieldPraefix.Name = "recIgnoreDataFieldPraefix"
        Me.recIgnoreDataFieldPraefix.Size = New System.Drawing.Size(198, 73)
        '
        'pge4OptionenUmfang
        '
        Me.pge4OptionenUmfang.Controls.Add(Me.cmdOptUmfangSpeichern)
        Me.pge4OptionenUmfang.Controls.Add(Me.lblOptionenUmfang)
        Me.pge4OptionenUmfang.Controls.Add(Me.chkChangeQueryString)
        Me.pge4OptionenUmfang.Controls.Add(Me.chkChangeCodeProjekt)
        Me.pge4OptionenUmfang.Controls.Add(Me.chkChangeCodeModul)
        Me.pge4OptionenUmfang.Controls.Add(Me.chkChangeProcStartLine)
        Me.pge4OptionenUmfang.Controls.Add(Me.chkNoEventProc)
        Me.pge4OptionenUmfang.Controls.Add(Me.ShapeContainer3)
        Me.pge4OptionenUmfang.Location = New System.Drawing.Point(4, 22)
        Me.pge4OptionenUmfang.Name = "pge4OptionenUmfang"
        Me.pge4OptionenUmfang.Padding = New System.Windows.Forms.Padding(3)
        Me.pge4OptionenUmfang.Size = New System.Drawing.Size(652, 219)
        Me.pge4OptionenUmfang.TabIndex = 3
        Me.pge4OptionenUmfang.Text = "Optionen (Umfang)"
        Me.pge4OptionenUmfang.ToolTipText = "Optionen zum Umfang festlegen."
        Me.pge4OptionenUmfang.UseVisualStyleBackColor = True
        '
        'cmdOptUmfangSpeichern
        '
        Me.cmdOptUmfangSpeichern.Image = CType(resources.GetObject("cmdOptUmfangSpeichern.Image"), System.Drawing.Image)
        Me.cmdOptUmfangSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOptUmfangSpeichern.Location = New System.Drawing.Point(429, 181)
        Me.cmdOptUmfangSpeichern.Name = "cmdOptUmfangSpeichern"
        Me.cmdOptUmfangSpeichern.Size = New System.Drawing.Size(128, 24)
        Me.cmdOptUmfangSpeichern.TabIndex = 55
        Me.cmdOptUmfangSpeichern.Text = "Optionen speichern"
        Me.cmdOptUmfangSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmdOptUmfangSpeichern, "Optionen (Umfang) speichern.")
        Me.cmdOptUmfangSpeichern.UseVisualStyleBackColor = True
        '
        'lblOptionenUmfang
        '
        Me.lblOptionenUmfang.AutoSize = True
        Me.lblOptionenUmfang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionenUmfang.ForeColor = System.Drawing.Color.Maroon
        Me.lblOptionenUmfang.Location = New System.Drawing.Point(89, 26)
        Me.lblOptionenUmfang.Name = "lblOptionenUmfang"
        Me.lblOptionenUmfang.Size = New System.Drawing.Size(184, 13)
        Me.lblOptionenUmfang.TabIndex = 65
        Me.lblOptionenUmfang.Text = "4. Optionen (Umfang) festlegen"
        '
        'chkChangeQueryString
        '
        Me.chkChangeQueryString.AutoSize = True
        Me.chkChangeQueryString.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkChangeQueryString.Location = New System.Drawing.Point(370, 73)
        Me.chkChangeQueryString.Name = "chkChangeQueryString"
        Me.chkChangeQueryString.Size = New System.Drawing.Size(157, 30)
        Me.chkChangeQueryString.TabIndex = 54
        Me.chkChangeQueryString.Text = "Verweise im SQL-String von" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Abfragen anpassen."
        Me.chkChangeQueryString.UseVisualStyleBackColor = True
        '
        'chkChangeCodeProjekt
        '
        Me.chkChangeCodeProjekt.AutoSize = True
        Me.chkChangeCodeProjekt.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkChangeCodeProjekt.Location = New System.Drawing.Point(133, 172)
        Me.chkChangeCodeProjekt.Name = "chkChangeCodeProjekt"
        Me.chkChangeCodeProjekt.Size = New System.Drawing.Size(179, 30)
        Me.chkChangeCodeProjekt.TabIndex = 53
        Me.chkChangeCodeProjekt.Text = "Verweise im Code des gesamten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Projekts ändern."
        Me.chkChangeCodeProjekt.UseVisualStyleBackColor = True
        '
        'chkChangeCodeModul
        '
        Me.chkChangeCodeModul.AutoSize = True
        Me.chkChangeCodeModul.Location = New System.Drawing.Point(112, 148)
        Me.chkChangeCodeModul.Name = "chkChangeCodeModul"
        Me.chkChangeCodeModul.Size = New System.Drawing.Size(206, 17)
        Me.chkChangeCodeModul.TabIndex = 52
        Me.chkChangeCodeModul.Text = "Verweise im Code des Moduls ändern."
        Me.chkChangeCodeModul.UseVisualStyleBackColor = True
        '
        'chkChangeProcStartLine
        '
        Me.chkChangeProcStartLine.AutoSize = True
        Me.chkChangeProcStartLine.Location = New System.Drawing.Point(92, 124)
        Me.chkChangeProcStartLine.Name = "chkChangeProcStartLine"
        Me.chkChangeProcStartLine.Size = New System.Drawing.Size(150, 17)
        Me.chkChangeProcStartLine.TabIndex = 51
        Me.chkChangeProcStartLine.Text = "Prozeduraufrufe anpassen"
        Me.chkChangeProcStartLine.UseVisualStyleBackColor = True
        '
        'chkNoEventProc
        '
        Me.chkNoEventProc.AutoSize = True
        Me.chkNoEventProc.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkNoEventProc.Location = New System.Drawing.Point(92, 73)
        Me.chkNoEventProc.Name = "chkNoEventProc"
        Me.chkNoEventProc.Size = New System.Drawing.Size(191, 30)
        Me.chkNoEventProc.TabIndex = 50
        Me.chkNoEventProc.Text = "Nicht umbenennen, wenn Ereignis-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "prozedur vorhanden ist."
        Me.chkNoEventProc.UseVisualStyleBackColor = True
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.recChangeVbaCode, Me.recChangeQueryString, Me.recNoEventProc})
        Me.ShapeContainer3.Size = New System.Drawing.Size(646, 213)
        Me.ShapeContainer3.TabIndex = 66
        Me.ShapeContainer3.TabStop = False
        '
        'recChangeVbaCode
        '
        Me.recChangeVbaCode.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recChangeVbaCode.Location = New System.Drawing.Point(82, 113)
        Me.recChangeVbaCode.Name = "recChangeVbaCode"
        Me.recChangeVbaCode.Size = New System.Drawing.Size(246, 91)
        '
        'recChangeQueryString
        '
        Me.recChangeQueryString.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recChangeQueryString.Location = New System.Drawing.Point(356, 59)
        Me.recChangeQueryString.Name = "recChangeQueryString"
        Me.recChangeQueryString.Size = New System.Drawing.Size(198, 47)
        '
        'recNoEventProc
        '
        Me.recNoEventProc.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.recNoEventProc.Location = New System.Drawing.Point(82, 59)
        Me.recNoEventProc.Name = "recNoEventProc"
        Me.recNoEventProc.Size = New System.Drawing.Size(246, 47)
        '
        'cmdSteuerelementeUmbenennen
        '
        Me.cmdSteuerelementeUmbenennen.Location = New System.Drawing.Point(494, 263)
        Me.cmdSteuerelementeUmbenennen.Name = "cmdSteuerelementeUmbenennen"
        Me.cmdSteuerelementeUmbenennen.Size = New System.Drawing.Size(161, 31)
        Me.cmdSteuerelementeUmbenennen.TabIndex = 100
        Me.cmdSteuerelementeUmbenennen.Text = "Steuerelemente umbenennen"
        Me.ToolTip1.SetToolTip(Me.cmdSteuerelementeUmbenennen, "Steuerelemente umbenennen.")
        Me.cmdSteuerelementeUmbenennen.UseVisualStyleBackColor = True
        '
        'frmFixControlNames
        '
        Me.AcceptButton = Me.cmdSteuerelementeUmbenennen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(682, 303)
        Me.Controls.Add(Me.cmdSteuerelementeUmbenennen)
        Me.Controls.Add(Me.tabAssistent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFixControlNames"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TM-FixControlNames - Steuerelemente gemäß Namenskonvention umbenennen"
        Me.tabAssistent.ResumeLayout(False)
        Me.pge1Objekt.ResumeLayout(False)
        Me.pge1Objekt.PerformLayout()
        Me.pge2Konvention.ResumeLayout(False)
        Me.pge2Konvention.PerformLayout()
        Me.pge3OptionenAllg.ResumeLayout(False)
        Me.pge3OptionenAllg.PerformLayout()
        Me.pge4OptionenUmfang.ResumeLayout(False)
        Me.pge4OptionenUmfang.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pge1Objekt As System.Windows.Forms.TabPage
    Friend WithEvents pge2Konvention As System.Windows.Forms.TabPage
    Friend WithEvents pge3OptionenAllg As System.Windows.Forms.TabPage
    Friend WithEvents pge4OptionenUmfang As System.Windows.Forms.TabPage
    Friend WithEvents cmdSteuerelementeUmbenennen As System.Windows.Forms.Button
    Friend WithEvents cboObjektArt As System.Windows.Forms.ComboBox
    Friend WithEvents cboObjektName As System.Windows.Forms.ComboBox
    Friend WithEvents lblObjektArt As System.Windows.Forms.Label
    Friend WithEvents lblObjektName As System.Windows.Forms.Label
    Friend WithEvents lblNamensKonvention As System.Windows.Forms.Label
    Friend WithEvents cboNamensKonvention As System.Windows.Forms.ComboBox
    Friend WithEvents cmdKonventionStandard As System.Windows.Forms.Button
    Friend WithEvents cmdKonventionLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdKonventionHinzufuegen As System.Windows.Forms.Button
    Friend WithEvents cmdKonventionSpeichern As System.Windows.Forms.Button
    Friend WithEvents chkStandard As System.Windows.Forms.CheckBox
    Friend WithEvents txtNavSchaltflaeche As System.Windows.Forms.TextBox
    Friend WithEvents txtNavSteuerelement As System.Windows.Forms.TextBox
    Friend WithEvents lblNavSchaltflaeche As System.Windows.Forms.Label
    Friend WithEvents lblNavSteuerelement As System.Windows.Forms.Label
    Friend WithEvents lblWebBrowser As System.Windows.Forms.Label
    Friend WithEvents txtWebBrowser As System.Windows.Forms.TextBox
    Friend WithEvents lblLeereZelle As System.Windows.Forms.Label
    Friend WithEvents txtLeereZelle As System.Windows.Forms.TextBox
    Friend WithEvents txtLinie As System.Windows.Forms.TextBox
    Friend WithEvents txtRechteck As System.Windows.Forms.TextBox
    Friend WithEvents txtZusatzsteuerelement As System.Windows.Forms.TextBox
    Friend WithEvents txtAnlage As System.Windows.Forms.TextBox
    Friend WithEvents txtUnterbericht As System.Windows.Forms.TextBox
    Friend WithEvents lblAnlage As System.Windows.Forms.Label
    Friend WithEvents lblRechteck As System.Windows.Forms.Label
    Friend WithEvents lblZusatzsteuerelement As System.Windows.Forms.Label
    Friend WithEvents lblLinie As System.Windows.Forms.Label
    Friend WithEvents lblUnterbericht As System.Windows.Forms.Label
    Friend WithEvents lblUnterformular As System.Windows.Forms.Label
    Friend WithEvents txtUnterformular As System.Windows.Forms.TextBox
    Friend WithEvents lblRegisterblatt As System.Windows.Forms.Label
    Friend WithEvents txtRegisterblatt As System.Windows.Forms.TextBox
    Friend WithEvents txtOLEObjektfeld As System.Windows.Forms.TextBox
    Friend WithEvents txtGebObjektfeld As System.Windows.Forms.TextBox
    Friend WithEvents txtSeitenumbruch As System.Windows.Forms.TextBox
    Friend WithEvents txtRegistersteuerelement As System.Windows.Forms.TextBox
    Friend WithEvents txtBild As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistersteuerelement As System.Windows.Forms.Label
    Friend WithEvents lblGebObjektfeld As System.Windows.Forms.Label
    Friend WithEvents lblSeitenumbruch As System.Windows.Forms.Label
    Friend WithEvents lblOLEObjektfeld As System.Windows.Forms.Label
    Friend WithEvents lblBild As System.Windows.Forms.Label
    Friend WithEvents lblBefehlsschaltflaeche As System.Windows.Forms.Label
    Friend WithEvents txtBefehlsschaltflaeche As System.Windows.Forms.TextBox
    Friend WithEvents lblListenfeld As System.Windows.Forms.Label
    Friend WithEvents txtListenfeld As System.Windows.Forms.TextBox
    Friend WithEvents txtOptionsfeld As System.Windows.Forms.TextBox
    Friend WithEvents txtKontrollkaestchen As System.Windows.Forms.TextBox
    Friend WithEvents txtUmschaltflaeche As System.Windows.Forms.TextBox
    Friend WithEvents txtKombinationsfeld As System.Windows.Forms.TextBox
    Friend WithEvents txtOptionsgruppe As System.Windows.Forms.TextBox
    Friend WithEvents lblKombinationsfeld As System.Windows.Forms.Label
    Friend WithEvents lblKontrollkaestchen As System.Windows.Forms.Label
    Friend WithEvents lblUmschaltflaeche As System.Windows.Forms.Label
    Friend WithEvents lblOptionsfeld As System.Windows.Forms.Label
    Friend WithEvents lblOptionsgruppe As System.Windows.Forms.Label
    Friend WithEvents lblBezeichnungsfeld As System.Windows.Forms.Label
    Friend WithEvents txtBezeichnungsfeld As System.Windows.Forms.TextBox
    Friend WithEvents lblTextfeld As System.Windows.Forms.Label
    Friend WithEvents txtTextfeld As System.Windows.Forms.TextBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents recNamenskonvention As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents tabAssistent As System.Windows.Forms.TabControl
    Friend WithEvents cmdOptAllgSpeichern As System.Windows.Forms.Button
    Friend WithEvents txtDataFieldPraefix As System.Windows.Forms.TextBox
    Friend WithEvents chkIgnoreDataFieldPraefix As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumberControls As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverrideTag As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveOldName As System.Windows.Forms.CheckBox
    Friend WithEvents lblOptionenAllg As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents recNumberControls As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents recSaveOldName As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents recIgnoreDataFieldPraefix As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblOptionenUmfang As System.Windows.Forms.Label
    Friend WithEvents chkChangeQueryString As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeCodeProjekt As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeCodeModul As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeProcStartLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoEventProc As System.Windows.Forms.CheckBox
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents recChangeVbaCode As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents recChangeQueryString As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents recNoEventProc As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdOptUmfangSpeichern As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
