Imports System.Xml.Linq

''' <summary>
''' Each test renames controls through frmFixControlNames and then checks the database file itself,
''' which here is XML text holding forms, reports, modules and queries.
''' </summary>
Public Class FixControlNamesTests
    ''' <summary>
    ''' Opens the dialog through the btnFixControlNames ribbon button, runs tun in it and closes it,
    ''' then answers the danach windows in the given order.
    ''' </summary>
    Private Shared Function ImDialog(ByVal app As Microsoft.Office.Interop.Access.Application, ByVal tun As Action(Of Form), ParamArray danach As Tuple(Of String, Action(Of Form))()) As List(Of String)
        Return Hilfe.ImDialog(app, "btnFixControlNames", "frmFixControlNames", tun, danach)
    End Function

    ''' <summary>Wählt Objektart (1 Formular, 2 Bericht) und Objekt und klickt "Umbenennen".</summary>
    Private Shared Sub Waehlen(ByVal f As Form, ByVal art As Integer, ByVal objekt As String)
        ' Index 0 with no object triggers the choose-a-type message, 1 selects forms and 2
        ' reports. The type is set before the object name is chosen.
        Feld(Of ComboBox)(f, "cboObjektArt").SelectedIndex = art
        ' Passing Nothing leaves the object unselected, which the check for a missing object
        ' relies on.
        If objekt IsNot Nothing Then Feld(Of ComboBox)(f, "cboObjektName").SelectedItem = objekt
        Klick(f, "cmdSteuerelementeUmbenennen")
    End Sub

    Private Shared Function Objekt(ByVal db As String, ByVal element As String, ByVal name As String) As String
        ' Single throws unless exactly one element of that kind carries the name, so a misspelt or
        ' duplicated object fails the test here.
        Return XDocument.Load(db).Root.Elements(element).Single(Function(x) CStr(x.Attribute("Name")) = name).Value
    End Function

    ''' <summary>Name/Tag der Steuerelemente eines gespeicherten Formulars oder Berichts (rpt...), wie Access sie liest.</summary>
    Private Shared Function Namen(ByVal db As String, ByVal objekt As String) As List(Of String)
        ' A second Access instance opens the saved file in design view, so the names reflect what
        ' was written to the file.
        Dim app As New Microsoft.Office.Interop.Access.Application
        app.OpenCurrentDatabase(db)
        Dim entwurf As Microsoft.Office.Interop.Access.EntwurfObjekt
        ' Reports are told apart from forms only by the rpt prefix of the object name.
        If objekt.StartsWith("rpt") Then
            app.DoCmd.OpenReport(objekt, Microsoft.Office.Interop.Access.AcView.acViewDesign)
            entwurf = app.Reports(objekt)
        Else
            app.DoCmd.OpenForm(objekt, Microsoft.Office.Interop.Access.AcFormView.acDesign)
            entwurf = app.Forms(objekt)
        End If
        ' Each entry has the form Name/Tag, and an empty Tag leaves a trailing slash, as in
        ' txtKundename/.
        Return entwurf.Controls.Cast(Of Microsoft.Office.Interop.Access.Control)().Select(Function(c) c.Name & "/" & c.Tag).ToList()
    End Function

    <Fact>
    Public Sub Umbenennen_FormularNachStandardkonvention()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("Achtung!", DialogResult.Yes))
        ' With the default options every control gets a type prefix (txt, lbl, cbo, cmd) and keeps
        ' its former name in Tag. For example, Text0 becomes txtKundename with Tag Text0.
        Assert.Equal({"txtKundename/Text0", "lblKundename/Bezeichnung1", "cboFkort/Kombinationsfeld2", "lblFkort/Bezeichnung3",
                      "txtGroesse/Text5", "lblGroesse/Bezeichnung6", "lblUebersichtDerKunden/Bezeichnung7", "cmdSchliessen/Befehl4"}, Namen(db, "frmKunden"))
    End Sub

    <Fact>
    Public Sub OptionenAllgemein_GespeichertGeladenUndAngewandt()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                         Feld(Of CheckBox)(f, "chkSaveOldName").Checked = False
                         Feld(Of CheckBox)(f, "chkIgnoreDataFieldPraefix").Checked = True
                         Feld(Of TextBox)(f, "txtDataFieldPraefix").Text = "pk;fk"
                         Klick(f, "cmdOptAllgSpeichern")
                     End Sub)
        Dim geladen As String = Nothing
        ImDialog(app, Sub(f)
                         ' This is read in a fresh opening of the dialog before renaming, so
                         ' False/True/pk;fk proves that the saved options were loaded back.
                         geladen = Feld(Of CheckBox)(f, "chkSaveOldName").Checked & "/" & Feld(Of CheckBox)(f, "chkIgnoreDataFieldPraefix").Checked & "/" & Feld(Of TextBox)(f, "txtDataFieldPraefix").Text
                         Waehlen(f, 2, "rptKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Equal("False/True/pk;fk", geladen)
        ' With chkSaveOldName off the Tag stays empty, and the report's line gets the lin prefix
        ' and counter 1.
        Assert.Equal({"txtKundename/", "linLinie1/"}, Namen(db, "rptKunden"))
        ImDialog(app, Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("Achtung!", DialogResult.Yes))
        ' With pk;fk as data field prefixes, the combo box that the default options named cboFkort
        ' loses its leading fk and becomes cboOrt.
        Assert.Contains("cboOrt/", Namen(db, "frmKunden"))
    End Sub

    <Fact>
    Public Sub OptionenUmfang_CodeUndAbfragenWerdenMitUmbenannt()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                         Feld(Of CheckBox)(f, "chkChangeCodeProjekt").Checked = True
                         Feld(Of CheckBox)(f, "chkChangeQueryString").Checked = True
                         Klick(f, "cmdOptUmfangSpeichern")
                     End Sub)
        ImDialog(app, Sub(f)
                         Assert.True(Feld(Of CheckBox)(f, "chkChangeProcStartLine").Checked)
                         ' Only the project-wide code option was set, yet the reopened dialog is
                         ' expected to show the narrower code options checked as well.
                         Assert.True(Feld(Of CheckBox)(f, "chkChangeCodeModul").Checked)
                         Waehlen(f, 1, "frmKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Contains("Private Sub cmdSchliessen_Click()", Objekt(db, "Form", "frmKunden"))
        Assert.Contains("MsgBox [Forms]![frmKunden]![txtKundename]", Objekt(db, "Module", "mdlAllgemein"))
        ' References in a standard module and in a query's SQL follow the renamed text box as
        ' well.
        Assert.Equal("SELECT * FROM tblKunden WHERE KundeName = [Forms]![frmKunden]![txtKundename];", Objekt(db, "Query", "qryKunden"))
    End Sub

    ''' <summary>Die Zeile der Konvention aus tbl_Namenskonventionen, über die Optionen des Add-Ins gelesen.</summary>
    Private Shared Function Konvention(ByVal name As String) As System.Data.DataRowCollection
        ' An empty collection means the convention does not exist.
        Return Team_Braritor_Tools.Hilfsfunktionen.myOptionen.Namenskonvention(name).Tables(0).Rows
    End Function

    <Fact>
    Public Sub Namenskonventionen_WaehlenSpeichernAnlegenLoeschenStandard()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        Dim liste As New List(Of String)
        ' Nine windows are answered: the dialog itself plus the eight message and input boxes
        ' queued after it, in that order.
        Dim gesehen = ImDialog(app, Sub(f)
                                        Dim cbo = Feld(Of ComboBox)(f, "cboNamensKonvention")
                                        For i = 0 To cbo.Items.Count - 1
                                            liste.Add(cbo.GetItemText(cbo.Items(i)))
                                        Next
                                        ' liste first gets every combo entry in order, then the
                                        ' current convention with its Textfeld prefix and standard
                                        ' flag, for example Reddick VBA=txt/True.
                                        liste.Add(cbo.Text & "=" & Feld(Of TextBox)(f, "txtTextfeld").Text & "/" & Feld(Of CheckBox)(f, "chkStandard").Checked)
                                        ' liste starts with the combo entries in order, so its
                                        ' index of deutsch is also the combo index.
                                        cbo.SelectedIndex = liste.IndexOf("deutsch")
                                        liste.Add(cbo.Text & "=" & Feld(Of TextBox)(f, "txtTextfeld").Text & "/" & Feld(Of CheckBox)(f, "chkStandard").Checked)
                                        Feld(Of TextBox)(f, "txtTextfeld").Text = "tx"
                                        Klick(f, "cmdKonventionSpeichern")
                                        ' Saving tx for deutsch and then making it the standard is
                                        ' expected to check chkStandard.
                                        Klick(f, "cmdKonventionStandard")
                                        liste.Add("Standard " & Feld(Of CheckBox)(f, "chkStandard").Checked)
                                        ' The first click asks for a name, answered Meine, and
                                        ' confirms it. The second click with the same name reports
                                        ' that it already exists, so Meine has exactly one row.
                                        Klick(f, "cmdKonventionHinzufuegen")
                                        Klick(f, "cmdKonventionHinzufuegen")
                                        cbo.SelectedIndex = liste.IndexOf("Reddick VBA")
                                        ' After the Yes answer, Reddick VBA is deleted and has no
                                        ' rows left.
                                        Klick(f, "cmdKonventionLoeschen")
                                        ' Text is set rather than an index because the deletion
                                        ' shifted the combo positions recorded in liste.
                                        cbo.Text = "deutsch"
                                        ' deutsch is now the standard, so its deletion is refused
                                        ' even after Yes, and it keeps its tx value and standard
                                        ' status.
                                        Klick(f, "cmdKonventionLoeschen")
                                    End Sub,
                               Eingabe("Team-Braritor-Tools", "Meine"), Antwort("Sie können jetzt die Einträge bearbeiten."),
                               Eingabe("Team-Braritor-Tools", "Meine"), Antwort("bereits vorhanden"),
                               Antwort("'Reddick VBA'", DialogResult.Yes), Antwort("Die Namenskonvetion wurde gelöscht."),
                               Antwort("'deutsch'", DialogResult.Yes), Antwort("als" & vbCrLf & "'Standard' definiert"))
        Assert.Equal({"Reddick VBA", "deutsch", "Reddick VBA=txt/True", "deutsch=tf/False", "Standard True"}, liste)
        Assert.Equal("tx", Konvention("deutsch")(0)("Textfeld"))
        Assert.Equal("deutsch", Team_Braritor_Tools.Hilfsfunktionen.myOptionen.NamenskonventionStandardwert())
        Assert.Equal(1, Konvention("Meine").Count)
        Assert.Equal(0, Konvention("Reddick VBA").Count)
        Assert.Equal(9, gesehen.Count)
    End Sub

    <Fact>
    Public Sub PruefungenVorDemUmbenennen_MeldenUndBenennenNichtsUm()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ' Each refused attempt below must leave the file text unchanged.
        Dim vorher = IO.File.ReadAllText(db)
        ImDialog(app, Sub(f) Waehlen(f, 0, Nothing), Antwort("Bitte wählen Sie eine Objektart aus."))
        ImDialog(app, Sub(f) Waehlen(f, 1, Nothing), Antwort("Bitte wählen Sie ein Objekt aus."))
        ImDialog(app, Sub(f)
                          Feld(Of CheckBox)(f, "chkIgnoreDataFieldPraefix").Checked = True
                          Feld(Of TextBox)(f, "txtDataFieldPraefix").Text = ""
                          Waehlen(f, 1, "frmKunden")
                      End Sub, Antwort("Datenfeldpräfixe"))
        ImDialog(app, Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("Achtung!", DialogResult.No))
        Assert.Equal(vorher, IO.File.ReadAllText(db))

        ' The MDE property is inserted right after the root's opening tag. This works only if
        ' Beispiel.accdb contains exactly that tag text; otherwise Replace changes nothing.
        Dim mde = NeueDatenbank(vorher.Replace("<Database Password="""" Compiled=""True"">", "<Database Password="""" Compiled=""True""><Property Name=""MDE"" Value=""T"" />"), "Test.mde")
        ImDialog(AccessStarten(mde), Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("In einer MDE-Datei ist diese Funktion nicht möglich."))
        ' Text0 is still in the file, so nothing was renamed in the MDE.
        Assert.Contains("Name =""Text0""", IO.File.ReadAllText(mde))
    End Sub

    <Fact>
    Public Sub Namensbildung_ZaehlerFuerVergebeneNamenUndAlterNameOhneQuelle()
        ' The form has three text boxes bound to Ort in three spellings, one of them already
        ' tagged alt. It also has a button whose name contains a space and two lines without a
        ' data source.
        Dim db = NeueDatenbank("<Database Password="""" Compiled=""True""><Form Name=""frmA"">Begin Form" & vbLf &
            "Begin TextBox" & vbLf & "Name =""Text1""" & vbLf & "ControlSource =""Ort""" & vbLf & "End" & vbLf &
            "Begin TextBox" & vbLf & "Name =""Text2""" & vbLf & "ControlSource =""ort""" & vbLf & "End" & vbLf &
            "Begin TextBox" & vbLf & "Name =""Text3""" & vbLf & "ControlSource =""ORT""" & vbLf & "Tag =""alt""" & vbLf & "End" & vbLf &
            "Begin CommandButton" & vbLf & "Name =""Befehl 4""" & vbLf & "End" & vbLf &
            "Begin Line" & vbLf & "Name =""Linie7""" & vbLf & "End" & vbLf & "Begin Line" & vbLf & "Name =""Linie8""" & vbLf & "End" & vbLf & "End" & vbLf & "</Form></Database>")
        ImDialog(AccessStarten(db), Sub(f) Waehlen(f, 1, "frmA"), Antwort("Achtung!", DialogResult.Yes))
        ' Ort, ort and ORT all yield Ort, so the names are counted up as txtOrt, txtOrt1 and
        ' txtOrt2, and the existing tag alt is kept. Befehl 4 loses its space, and the lines are
        ' numbered 1 and 2 afresh rather than keeping 7 and 8.
        Assert.Equal({"txtOrt/Text1", "txtOrt1/Text2", "txtOrt2/alt", "cmdBefehl4/Befehl 4", "linLinie1/Linie7", "linLinie2/Linie8"}, Namen(db, "frmA"))
    End Sub

    ''' <summary>Die Codezeilen eines Formulars nach "CodeBehindForm".</summary>
    Private Shared Function Code(ByVal db As String, ByVal formular As String) As IEnumerable(Of String)
        ' CR is removed before splitting on LF. Lines up to and including the CodeBehindForm
        ' marker, and all empty lines, are dropped.
        Return Objekt(db, "Form", formular).Replace(vbCr, "").Split(ChrW(10)).SkipWhile(Function(z) z <> "CodeBehindForm").Skip(1).Where(Function(z) z <> "")
    End Function

    <Fact>
    Public Sub CodeAnpassen_AehnlicheNamenUndNameMitZaehler()
        ' Text1 and Text10 both bind to Ort and both appear in the code, so one old name is a
        ' prefix of the other.
        Dim formular = Function(n As String) "<Form Name=""" & n & """>Begin Form" & vbLf &
            "Begin TextBox" & vbLf & "Name =""Text1""" & vbLf & "ControlSource =""Ort""" & vbLf & "End" & vbLf &
            "Begin TextBox" & vbLf & "Name =""Text10""" & vbLf & "ControlSource =""Ort""" & vbLf & "End" & vbLf & "End" & vbLf & "CodeBehindForm" & vbLf &
            "Private Sub Text1_Click()" & vbLf & "    Me!Text10 = Text1" & vbLf & "    Text1.Requery" & vbLf & "End Sub" & vbLf & "Private Sub Text10_Click()" & vbLf & "End Sub" & vbLf & "</Form>"
        Dim db = NeueDatenbank("<Database Password="""" Compiled=""True"">" & formular("frmA") & formular("frmB") & "<Module Name=""mdlA"">MsgBox [Forms]![frmA]![Text10]</Module></Database>")
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                          Feld(Of CheckBox)(f, "chkChangeCodeProjekt").Checked = True
                          Waehlen(f, 1, "frmA")
                      End Sub, Antwort("Achtung!", DialogResult.Yes))
        ' Text10 must become txtOrt1 as a whole; replacing Text1 inside it would have produced
        ' txtOrt0.
        Assert.Equal({"Private Sub txtOrt_Click()", "    Me!txtOrt1 = txtOrt", "    txtOrt.Requery", "End Sub", "Private Sub txtOrt1_Click()", "End Sub"}, Code(db, "frmA"))
        ' The module's reference to frmA's Text10 is renamed as well while the project option is
        ' on.
        Assert.Equal("MsgBox [Forms]![frmA]![txtOrt1]", Objekt(db, "Module", "mdlA").Trim())
        ' Nur die Kopfzeilen der Ereignisprozeduren.
        ImDialog(app, Sub(f)
                          ' With only the header option, frmB's procedure headers are renamed, but
                          ' the statements inside still use Text10 and Text1.
                          Feld(Of CheckBox)(f, "chkChangeProcStartLine").Checked = True
                          Waehlen(f, 1, "frmB")
                      End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Equal({"Private Sub txtOrt_Click()", "    Me!Text10 = Text1", "    Text1.Requery", "End Sub", "Private Sub txtOrt1_Click()", "End Sub"}, Code(db, "frmB"))
    End Sub

    <Fact>
    Public Sub OptionenUmfang_SteuerelementeMitEreignisprozedurBleiben()
        ' Adds a Text0_Click procedure to the report's code in Beispiel.accdb, so the report's
        ' Text0 has an event procedure.
        Dim db = NeueDatenbank(IO.File.ReadAllText(IO.Path.Combine(Ordner, "Beispiel.accdb")).Replace("</Report>", "CodeBehindReport" & vbLf & "Private Sub Text0_Click()" & vbLf & "End Sub" & vbLf & "</Report>"))
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                         Feld(Of CheckBox)(f, "chkChangeCodeModul").Checked = True
                         Feld(Of CheckBox)(f, "chkNoEventProc").Checked = True
                         ' After these two checks the test expects the header option to be off.
                         Assert.False(Feld(Of CheckBox)(f, "chkChangeProcStartLine").Checked)
                         Waehlen(f, 1, "frmKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Contains("Befehl4/", Namen(db, "frmKunden"))
        ' Befehl4 has an event procedure, so it keeps its name, gets no tag, and its Befehl4_Click
        ' code is left as it was.
        Assert.Contains("Private Sub Befehl4_Click()", Objekt(db, "Form", "frmKunden"))
        ImDialog(app, Sub(f)
                         Feld(Of CheckBox)(f, "chkNoEventProc").Checked = True
                         Waehlen(f, 2, "rptKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        ' Text0 keeps its name because of Text0_Click. The line is still renamed and keeps its old
        ' name Linie1 in Tag.
        Assert.Equal({"Text0/", "linLinie1/Linie1"}, Namen(db, "rptKunden"))
    End Sub
End Class
