' Provides a wizard form for renaming the controls of one Access form or report in the current
' project. The user picks the object, chooses and edits a naming convention that maps each Access
' control type to a text value, and sets general and scope options. All data is read from and
' written back to the shared myOptionen object, and the Access application comes from appAcc. On
' load the form resets the object choice, binds the conventions, selects the default one, and then
' fills both option groups from the first row of OptionenFixControlNames. The rename button checks
' every input in turn, stores this form in frmAddIn and hands over to WarnungAnzeigen.
Imports Microsoft.Office.Interop
Imports Team_Braritor_Tools.Hilfsfunktionen

Public Class frmFixControlNames

    ''' <summary>
    ''' The values 0, 1 and 2 are compared with cboObjektArt.SelectedIndex, so they must follow the
    ''' order of that combo box's items. Reordering or adding items there means changing this enum
    ''' as well.
    ''' </summary>
    Private Enum ObjektArt As Integer
        BitteAuswaehlen
        Formular
        Bericht
    End Enum

#Region "Form-Funktionen"

    ''' <summary>
    ''' Setting the object kind first lets its change handler fill cboObjektName with the
    ''' placeholder. The convention is loaded before the option groups. If any step throws, the
    ''' remaining steps are skipped and the exception text is shown.
    ''' </summary>
    Private Sub frmFixControlNames_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Steuerelement auf den '(bitte auswählen)' setzen
            cboObjektArt.SelectedIndex = ObjektArt.BitteAuswaehlen

            'Namenskonvention initialisieren
            InitNamenskonventionen()

            'Optionen (Allgemein) laden
            LadeOptionenAllgemein()

            'Optionen (Umfang) laden
            LadeOptionenUmfang()

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

#End Region

#Region "Funktionen für die Namenskonvention"

    ''' <summary>
    ''' Each branch clears the name list and puts the placeholder at index 0. Real form or report
    ''' names follow, and the placeholder is then selected again, so the rename button's check
    ''' forces an explicit choice after every change of kind. Any index that is not an enum value,
    ''' including -1 for no selection, ends in Case Else and throws.
    ''' </summary>
    Private Sub cboObjektArt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboObjektArt.SelectedIndexChanged

        Dim objFormular As Access.AccessObject
        Dim objReport As Access.AccessObject

        Select Case cboObjektArt.SelectedIndex
            Case ObjektArt.BitteAuswaehlen
                cboObjektName.Items.Clear()
                cboObjektName.Items.Add("(bitte auswählen)")
                cboObjektName.SelectedIndex = 0
            Case ObjektArt.Formular
                cboObjektName.Items.Clear()
                cboObjektName.Items.Add("(bitte auswählen)")
                ' Enumerates through appAcc, so an Access project must be open. Names are added in
                ' the order the collection returns them.
                For Each objFormular In appAcc.CurrentProject.AllForms
                    cboObjektName.Items.Add(objFormular.Name)
                Next objFormular
                cboObjektName.SelectedIndex = 0
            Case ObjektArt.Bericht
                cboObjektName.Items.Clear()
                cboObjektName.Items.Add("(bitte auswählen)")
                For Each objReport In appAcc.CurrentProject.AllReports
                    cboObjektName.Items.Add(objReport.Name)
                Next objReport
                cboObjektName.SelectedIndex = 0
            Case Else
                Throw New ArgumentException("Objektart nicht implementiert")
        End Select


    End Sub

    ''' <summary>
    ''' The lookup key is column 0 of the bound row, while the displayed text comes from the
    ''' Bezeichnung column. This handler also runs when binding or setting Text changes the
    ''' selection, which reloads the text boxes.
    ''' </summary>
    Private Sub cboNamensKonvention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNamensKonvention.SelectedIndexChanged

        Dim vHelp As DataRowView = cboNamensKonvention.SelectedItem

        'Daten der aktuellen Kovention laden
        LadeNamenskonvention(vHelp(0).ToString)

    End Sub

    ''' <summary>
    ''' Binds the list, selects the stored default by its displayed text, and then loads the values
    ''' of whatever name the combo box now shows.
    ''' </summary>
    Private Sub InitNamenskonventionen()

        'Namenskonvention initialisieren

        BindeCboAnDaten()

        AktiviereStandardInCbo()

        LadeNamenskonvention(cboNamensKonvention.Text)

    End Sub

#Region " Daten"

    ''' <summary>
    ''' Also called after a convention is added or deleted, so the list reflects the stored data.
    ''' The Finally block only drops the local reference; the bound table stays referenced through
    ''' DataSource.
    ''' </summary>
    Private Sub BindeCboAnDaten()

        'Combobox an die Datenbasis binden
        Dim dsHelper As DataSet
        Try
            dsHelper = myOptionen.Namenskonventionen
            cboNamensKonvention.DataSource = dsHelper.Tables(0)
            cboNamensKonvention.DisplayMember = "Bezeichnung"
        Catch exp As Exception
            Throw
        Finally
            dsHelper = Nothing
        End Try

    End Sub

#End Region

#Region " Allgemeines"

    ''' <summary>
    ''' Selects an entry by matching the stored default name against the displayed Bezeichnung
    ''' texts.
    ''' </summary>
    Private Sub AktiviereStandardInCbo()

        'In ComboBox "Standard" aktivieren

        Try
            cboNamensKonvention.Text = myOptionen.NamenskonventionStandardwert
        Catch exp As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the first row of the named convention into one text box per Access control type, plus
    ''' the Standard flag. A table without rows makes Rows(0) throw, and the exception is rethrown
    ''' to the caller's Try.
    ''' </summary>
    Private Sub LadeNamenskonvention(ByVal NameDerKonvention As String)

        Dim dsTemp As DataSet
        Dim drTemp As DataRow

        Try
            'Werte aus der Datenbasis holen
            dsTemp = myOptionen.Namenskonvention(NameDerKonvention)
            drTemp = dsTemp.Tables(0).Rows(0)

            'Werte anzeigen
            txtTextfeld.Text = drTemp("Textfeld").ToString
            txtBezeichnungsfeld.Text = drTemp("Bezeichnungsfeld").ToString
            txtOptionsgruppe.Text = drTemp("Optionsgruppe").ToString
            txtOptionsfeld.Text = drTemp("Optionsfeld").ToString
            txtKontrollkaestchen.Text = drTemp("Kontrollkaestchen").ToString
            txtUmschaltflaeche.Text = drTemp("Umschaltflaeche").ToString
            txtKombinationsfeld.Text = drTemp("Kombinationsfeld").ToString
            txtListenfeld.Text = drTemp("Listenfeld").ToString
            txtBefehlsschaltflaeche.Text = drTemp("Befehlsschaltflaeche").ToString
            txtBild.Text = drTemp("Bild").ToString
            txtOLEObjektfeld.Text = drTemp("OLEObjektfeld").ToString
            txtGebObjektfeld.Text = drTemp("GebObjektfeld").ToString
            txtSeitenumbruch.Text = drTemp("Seitenumbruch").ToString
            txtRegistersteuerelement.Text = drTemp("Registersteuerelement").ToString
            txtRegisterblatt.Text = drTemp("Registerblatt").ToString
            txtUnterformular.Text = drTemp("Unterformular").ToString
            txtUnterbericht.Text = drTemp("Unterbericht").ToString
            txtLinie.Text = drTemp("Linie").ToString
            txtRechteck.Text = drTemp("Rechteck").ToString
            ' The column key is read exactly as spelled here, so it must match the stored column
            ' name character for character.
            txtZusatzsteuerelement.Text = drTemp("Zusatzsteuerelemt").ToString
            txtAnlage.Text = drTemp("Anlage").ToString
            txtLeereZelle.Text = drTemp("LeereZelle").ToString
            txtWebBrowser.Text = drTemp("WebBrowser").ToString
            txtNavSteuerelement.Text = drTemp("NavSteuerelement").ToString
            txtNavSchaltflaeche.Text = drTemp("NavSchaltflaeche").ToString
            ' This check box only reflects the stored flag. It is also set directly by
            ' cmdKonventionStandard_Click after saving.
            chkStandard.Checked = CBool(drTemp("Standard"))

        Catch exp As Exception
            Throw
        Finally
            dsTemp = Nothing
            drTemp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Saves all 25 text boxes under the name shown in the combo box. The arguments are positional,
    ''' so their order must match the parameter order of SpeichereNamenskonvention. The Standard
    ''' flag is not part of this call.
    ''' </summary>
    Private Sub cmdKonventionSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKonventionSpeichern.Click

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Namenskonvention speichern
            myOptionen.SpeichereNamenskonvention(cboNamensKonvention.Text, _
                txtTextfeld.Text, txtBezeichnungsfeld.Text, txtOptionsgruppe.Text, _
                txtOptionsfeld.Text, txtKontrollkaestchen.Text, txtUmschaltflaeche.Text, _
                txtKombinationsfeld.Text, txtListenfeld.Text, txtBefehlsschaltflaeche.Text, _
                txtBild.Text, txtOLEObjektfeld.Text, txtGebObjektfeld.Text, _
                txtSeitenumbruch.Text, txtRegistersteuerelement.Text, txtRegisterblatt.Text, _
                txtUnterformular.Text, txtUnterbericht.Text, txtLinie.Text, txtRechteck.Text, _
                txtZusatzsteuerelement.Text, txtAnlage.Text, txtLeereZelle.Text, _
                txtWebBrowser.Text, txtNavSteuerelement.Text, txtNavSchaltflaeche.Text)

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a name, rejects names that already exist, creates the entry, rebinds the list,
    ''' selects the new name and loads its values so the user can edit them right away.
    ''' </summary>
    Private Sub cmdKonventionHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKonventionHinzufuegen.Click

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Neue Namenskonvention anlegen

            Dim strText As String
            Dim strName As String

            strText = "Bitte geben Sie den Namen für" & vbCrLf & _
                "die neue Namenskonvention ein."

            ' InputBox returns an empty string on Cancel. The following comparison with Nothing
            ' treats an empty string as equal, so both Cancel and an empty entry leave the method.
            strName = InputBox(strText, "Team-Braritor-Tools")

            'Abbruch durch Anwender
            If strName = Nothing Then Exit Sub

            'Namen überprüfen
            If myOptionen.IstNamenskonventionVorhanden(strName) = True Then

                strText = "Eine Namenskonvention mit diesem Namen" & vbCrLf & _
                    "ist bereits vorhanden." & vbCrLf & vbCrLf & _
                    "Geben Sie einen anderen Namen ein oder" & vbCrLf & _
                    "bearbeiten Sie die bestehende Namens-" & vbCrLf & _
                    "konvention."

                MsgBox(strText, MsgBoxStyle.Exclamation, "Team-Braritor-Tools")
                Exit Sub

            End If

            'Namenskonvention anlegen
            myOptionen.NamenskonventionAnlegen(strName)

            'Alles wieder neu hergerichten
            BindeCboAnDaten()
            ' Rebinding has already put the new name into the list, so setting Text selects it.
            ' The explicit load after it ensures the text boxes show the new entry.
            cboNamensKonvention.Text = strName
            LadeNamenskonvention(cboNamensKonvention.Text)

            strText = "Sie können jetzt die Einträge bearbeiten."

            MsgBox(strText, MsgBoxStyle.Information, "Team-Braritor-Tools")

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The user confirms first, and only then is the stored default refused. After deletion the
    ''' list is rebound and the default convention is shown.
    ''' </summary>
    Private Sub cmdKonventionLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKonventionLoeschen.Click

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Namenskonvention löschen

            Dim strText As String

            'Sicherheitsabfrage
            strText = "Sind Sie sicher, dass Sie die an-" & vbCrLf & _
                "gezeigte Namenskonvention mit" & vbCrLf & _
                "dem Namen '" & cboNamensKonvention.Text & "'" & vbCrLf & _
                "löschen wollen?"

            ' The style flags are combined by addition. DefaultButton2 makes No the preselected
            ' answer; only No leaves the method.
            If MsgBox(strText, MsgBoxStyle.Question + _
                MsgBoxStyle.YesNo + _
                MsgBoxStyle.DefaultButton2, _
                "Team-Braritor-Tools") = MsgBoxResult.No Then Exit Sub

            'Darf die Namenskonvention gelöscht werden?
            If cboNamensKonvention.Text = myOptionen.NamenskonventionStandardwert Then

                strText = "Diese Namenskonvention ist z.Zt. als" & vbCrLf & _
                    "'Standard' definiert und kann daher" & vbCrLf & _
                    "nicht gelöscht werden." & vbCrLf & vbCrLf & _
                    "Legen Sie zuerst eine andere Namens-" & vbCrLf & _
                    "konvention als 'Standard' fest und löschen" & vbCrLf & _
                    "Sie dann diese."

                MsgBox(strText, MsgBoxStyle.Exclamation, "Team-Braritor-Tools")
                Exit Sub

            End If

            'Namenskonvention löschen
            myOptionen.LoescheNamenskonvention(cboNamensKonvention.Text)

            'Alles wieder neu hergerichten
            BindeCboAnDaten()
            ' The check above prevents deleting the default, so the stored default name is a valid
            ' target to select once the deleted entry is gone.
            cboNamensKonvention.Text = myOptionen.NamenskonventionStandardwert
            LadeNamenskonvention(cboNamensKonvention.Text)

            strText = "Die Namenskonvetion wurde gelöscht."

            MsgBox(strText, MsgBoxStyle.Information, "Team-Braritor-Tools")

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the shown convention as default in the store and ticks chkStandard directly instead of
    ''' reloading the row.
    ''' </summary>
    Private Sub cmdKonventionStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKonventionStandard.Click

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Als Standard definieren
            myOptionen.SetzeStandardNamenskonvention(cboNamensKonvention.Text)

            'Als Standard anzeigen
            chkStandard.Checked = True

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub
#End Region

#End Region

#Region "Funktionen für Optionen Allgemein"

    ''' <summary>
    ''' Reads the first row of OptionenFixControlNames and converts each value with ToString and
    ''' CBool, so stored texts such as True or 1 both work. Setting Checked raises the handlers
    ''' below, so load order matters. For example, if SaveOldName is False, its handler clears
    ''' OverrideTag. OverrideTag is then loaded, and if it is True, its handler ticks SaveOldName
    ''' again.
    ''' </summary>
    Private Sub LadeOptionenAllgemein()

        Dim dsTemp As DataSet
        Dim drTemp As DataRow

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Daten holen
            dsTemp = myOptionen.OptionenFixControlNames
            drTemp = dsTemp.Tables(0).Rows(0)

            'Werte anzeigen
            chkSaveOldName.Checked = CBool(drTemp("SaveOldName").ToString)
            chkOverrideTag.Checked = CBool(drTemp("OverrideTag").ToString)
            chkNumberControls.Checked = CBool(drTemp("NumberControls").ToString)
            chkIgnoreDataFieldPraefix.Checked = CBool(drTemp("IgnoreDataFieldPraefix").ToString)
            txtDataFieldPraefix.Text = drTemp("DataFieldPraefix").ToString

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            Throw
        Finally
            dsTemp = Nothing
            drTemp = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the rule that OverrideTag implies SaveOldName: clearing SaveOldName also clears
    ''' OverrideTag.
    ''' </summary>
    Private Sub chkSaveOldName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveOldName.CheckedChanged
        If chkSaveOldName.Checked = False Then
            chkOverrideTag.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The other half of the same rule: ticking OverrideTag also ticks SaveOldName.
    ''' </summary>
    Private Sub chkOverrideTag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideTag.CheckedChanged
        If chkOverrideTag.Checked = True Then
            chkSaveOldName.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The prefix list can only be edited while ignoring data field prefixes is selected.
    ''' </summary>
    Private Sub chkIgnoreDataFieldPraefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIgnoreDataFieldPraefix.CheckedChanged
        If chkIgnoreDataFieldPraefix.Checked Then
            txtDataFieldPraefix.Enabled = True
        Else
            txtDataFieldPraefix.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Saves the five general options positionally, in the order expected by
    ''' SpeichereOptionenFixControlNamesAllgemein.
    ''' </summary>
    Private Sub cmdOptAllgSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptAllgSpeichern.Click

        Try
            ' >>----------->>----------->>----------->>----------->>-----

            'Optionen (Allgemein) speichern
            myOptionen.SpeichereOptionenFixControlNamesAllgemein(chkSaveOldName.Checked, _
                chkOverrideTag.Checked, chkNumberControls.Checked, _
                chkIgnoreDataFieldPraefix.Checked, txtDataFieldPraefix.Text)

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

#End Region

#Region "Funktionen für Optionen Umfang"

    ''' <summary>
    ''' Uses the same first row as LadeOptionenAllgemein. NoEventProc is set first, and its handler
    ''' may clear the next three boxes before their stored values are applied. ChangeQueryString is
    ''' not linked to any other box.
    ''' </summary>
    Private Sub LadeOptionenUmfang()

        Dim dsTemp As DataSet
        Dim drTemp As DataRow

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Daten holen
            dsTemp = myOptionen.OptionenFixControlNames
            drTemp = dsTemp.Tables(0).Rows(0)

            chkNoEventProc.Checked = CBool(drTemp("NoEventProc").ToString)
            chkChangeProcStartLine.Checked = CBool(drTemp("ChangeProcStartLine").ToString)
            chkChangeCodeModul.Checked = CBool(drTemp("ChangeCodeModul").ToString)
            chkChangeCodeProjekt.Checked = CBool(drTemp("ChangeCodeProjekt").ToString)
            chkChangeQueryString.Checked = CBool(drTemp("ChangeQueryString").ToString)

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            Throw
        Finally
            dsTemp = Nothing
            drTemp = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' NoEventProc excludes the three code options. Clearing ChangeProcStartLine triggers its own
    ''' handler, which clears the other two again.
    ''' </summary>
    Private Sub chkNoEventProc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoEventProc.CheckedChanged
        If chkNoEventProc.Checked Then
            chkChangeProcStartLine.Checked = False
            chkChangeCodeModul.Checked = False
            chkChangeCodeProjekt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' ChangeCodeModul and ChangeCodeProjekt both require ChangeProcStartLine. Clearing it
    ''' therefore clears both, and ticking it clears NoEventProc.
    ''' </summary>
    Private Sub chkChangeProcStartLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeProcStartLine.CheckedChanged
        If chkChangeProcStartLine.Checked Then
            chkNoEventProc.Checked = False
        Else
            'chkChangeProcStartLine deaktiviert
            chkChangeCodeModul.Checked = False
            chkChangeCodeProjekt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the chain ChangeCodeProjekt, then ChangeCodeModul, then ChangeProcStartLine. Ticking
    ''' this box ticks its prerequisite; clearing it clears the option that depends on it.
    ''' </summary>
    Private Sub chkChangeCodeModul_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeCodeModul.CheckedChanged
        If chkChangeCodeModul.Checked Then
            chkNoEventProc.Checked = False
            chkChangeProcStartLine.Checked = True
        Else
            chkChangeCodeProjekt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Example: ticking ChangeCodeProjekt clears NoEventProc and ticks ChangeProcStartLine. It then
    ''' ticks ChangeCodeModul, whose handler ticks ChangeProcStartLine again without further effect.
    ''' </summary>
    Private Sub chkChangeCodeProjekt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeCodeProjekt.CheckedChanged
        If chkChangeCodeProjekt.Checked Then
            chkNoEventProc.Checked = False
            chkChangeProcStartLine.Checked = True
            chkChangeCodeModul.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the five scope options positionally, in the order expected by
    ''' SpeichereOptionenFixControlNamesUmfang.
    ''' </summary>
    Private Sub cmdOptUmfangSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptUmfangSpeichern.Click

        Try

            ' >>----------->>----------->>----------->>----------->>-----

            'Optionen (Umfang) speichern
            myOptionen.SpeichereOptionenFixControlNamesUmfang( _
                chkNoEventProc.Checked, chkChangeProcStartLine.Checked, _
                chkChangeCodeModul.Checked, chkChangeCodeProjekt.Checked, _
                chkChangeQueryString.Checked)

            ' >>----------->>----------->>----------->>----------->>-----

        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

#End Region

#Region "Funktionen für den Hauptteil"

    ''' <summary>
    ''' Checks, in order, the database type, the object kind, the object name and the data field
    ''' prefixes. Each failure shows a message, and most also switch to the matching tab page before
    ''' returning. Only when all checks pass is the displayed kind mapped to an Access object type
    ''' and the warning dialog started. This handler has no Try block.
    ''' </summary>
    Private Sub cmdSteuerelementeUmbenennen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSteuerelementeUmbenennen.Click

        Dim acObjecttype As Access.AcObjectType

        'Feststellen, ob wir in einer MDE sind -> hier nicht möglich
        If IstMDEDatei(appAcc.CurrentDb) = True Then
            Dim strCaption As String = "Aktion nicht möglich!"
            Dim strText As String = "In einer MDE-Datei ist diese Funktion nicht möglich."

            MsgBox(strText, MsgBoxStyle.Exclamation, strCaption)
            Exit Sub
        End If

        'Ist in cboObjektArt ein Wert ausgewählt?
        If cboObjektArt.SelectedItem.ToString = "(bitte auswählen)" Then
            Me.tabAssistent.SelectedTab = Me.pge1Objekt

            Dim strText As String = "Bitte wählen Sie eine Objektart aus."
            MsgBox(strText, MsgBoxStyle.Exclamation, "TM-FixControlNames")

            cboObjektArt.Select()
            ' Opens the drop-down list so the user can choose right away.
            cboObjektArt.DroppedDown = True
            Exit Sub
        End If

        'Ist in cboObjektname ein Wert ausgewählt?
        If cboObjektName.SelectedItem.ToString = "(bitte auswählen)" Then
            Me.tabAssistent.SelectedTab = Me.pge1Objekt

            Dim strText As String = "Bitte wählen Sie ein Objekt aus."
            MsgBox(strText, MsgBoxStyle.Exclamation, "TM-FixControlNames")

            cboObjektName.Select()
            cboObjektName.DroppedDown = True
            Exit Sub
        End If

        'Sind Datenfeldpräfixe ausgewählt und vorhanden?
        If DataFieldPraefixPruefen() = False Then Exit Sub

        'Einstellungen sind ok -> hier geht's los ...

        'Weiter
        Select Case cboObjektArt.SelectedItem.ToString
            ' Compares the item text, not the index, so the combo box items must read exactly
            ' Formular and Bericht.
            Case "Formular"
                acObjecttype = Access.AcObjectType.acForm
            Case "Bericht"
                acObjecttype = Access.AcObjectType.acReport
            Case Else
                Throw New ArgumentException("ObjectArt " & _
                    cboObjektArt.SelectedItem.ToString & " nicht implementiert.")
        End Select

        'Dialog zeigen
        frmAddIn = Me
        ' frmAddIn is set just before this call, so the called code can reach this form. Object
        ' and convention are passed by their displayed names.
        WarnungAnzeigen(acObjecttype, cboObjektName.SelectedItem.ToString, _
            cboNamensKonvention.Text)


    End Sub

    ''' <summary>
    ''' Returns False only when ignoring prefixes is selected and the prefix box is empty, after
    ''' switching to the general options tab. Otherwise it strips one trailing semicolon and writes
    ''' the result back to the box. For example, txt;int; becomes txt;int, but a;; becomes only a;.
    ''' </summary>
    Private Function DataFieldPraefixPruefen() As Boolean

        ' The default of False makes the early Exit Function return False.
        DataFieldPraefixPruefen = False

        'Sind Datenfeldpräfixe ausgewählt und vorhanden?
        If chkIgnoreDataFieldPraefix.Checked Then
            If Len(txtDataFieldPraefix.Text) = 0 Then
                Me.tabAssistent.SelectedTab = Me.pge3OptionenAllg

                Dim strText As String = "Sie haben ausgewählt, dass Datenfeldpräfixe" & vbCrLf & _
                    "ignoriert werden sollen." & vbCrLf & vbCrLf & _
                    "Tragen Sie bitte die Datenfeldpräfixe (durch" & vbCrLf & _
                    "Semikolon getrennt) in das Feld ein."
                MsgBox(strText, MsgBoxStyle.Exclamation, "TM-FixControlNames")

                txtDataFieldPraefix.Select()
                Exit Function
            Else

                'Semikolon am Ende entfernen
                If txtDataFieldPraefix.Text.Substring(Len(txtDataFieldPraefix.Text) - 1, 1) = ";" Then
                    ' The Else branch guarantees a length of at least 1, so the Substring index
                    ' Len - 1 is never negative.
                    txtDataFieldPraefix.Text = txtDataFieldPraefix.Text.Substring(0, Len(txtDataFieldPraefix.Text) - 1)
                End If

            End If
        End If

        DataFieldPraefixPruefen = True

    End Function


#End Region


End Class
