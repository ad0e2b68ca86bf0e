Imports System.Xml.Linq

Public Class FixControlNamesTests
    ''' <summary>Öffnet den Dialog für die Datenbank, handelt darin und schließt ihn; danach die weiteren Schritte.</summary>
    Private Shared Function ImDialog(ByVal app As Microsoft.Office.Interop.Access.Application, ByVal tun As Action(Of Form), ParamArray danach As Tuple(Of String, Action(Of Form))()) As List(Of String)
        Dim schritte As New List(Of Tuple(Of String, Action(Of Form))) From {Schritt("frmFixControlNames", Sub(f)
                                                                                                                   tun(f)
                                                                                                                   f.Close()
                                                                                                               End Sub)}
        schritte.AddRange(danach)
        Return Bedienen(Sub() AddIn(app).showForm(Knopf("btnFixControlNames")), schritte.ToArray())
    End Function

    ''' <summary>Wählt Objektart (1 Formular, 2 Bericht) und Objekt und klickt "Umbenennen".</summary>
    Private Shared Sub Waehlen(ByVal f As Form, ByVal art As Integer, ByVal objekt As String)
        Feld(Of ComboBox)(f, "cboObjektArt").SelectedIndex = art
        If objekt IsNot Nothing Then Feld(Of ComboBox)(f, "cboObjektName").SelectedItem = objekt
        Klick(f, "cmdSteuerelementeUmbenennen")
    End Sub

    Private Shared Function Objekt(ByVal db As String, ByVal element As String, ByVal name As String) As String
        Return XDocument.Load(db).Root.Elements(element).Single(Function(x) CStr(x.Attribute("Name")) = name).Value
    End Function

    ''' <summary>Die Namen der Steuerelemente eines gespeicherten Formulars, wie Access sie liest.</summary>
    Private Shared Function Namen(ByVal db As String, ByVal formular As String) As List(Of String)
        Dim app As New Microsoft.Office.Interop.Access.Application
        app.OpenCurrentDatabase(db)
        app.DoCmd.OpenForm(formular, Microsoft.Office.Interop.Access.AcFormView.acDesign)
        Return app.Forms(formular).Controls.Cast(Of Microsoft.Office.Interop.Access.Control)().Select(Function(c) c.Name & "/" & c.Tag).ToList()
    End Function

    <Fact>
    Public Sub Umbenennen_FormularNachStandardkonvention()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("Achtung!", DialogResult.Yes))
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
                         geladen = Feld(Of CheckBox)(f, "chkSaveOldName").Checked & "/" & Feld(Of CheckBox)(f, "chkIgnoreDataFieldPraefix").Checked & "/" & Feld(Of TextBox)(f, "txtDataFieldPraefix").Text
                         Waehlen(f, 2, "rptKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Equal("False/True/pk;fk", geladen)
        Assert.Equal({"txtKundename/", "linLinie1/"}, BerichtNamen(db))
        ImDialog(app, Sub(f) Waehlen(f, 1, "frmKunden"), Antwort("Achtung!", DialogResult.Yes))
        Assert.Contains("cboOrt/", Namen(db, "frmKunden"))
    End Sub

    Private Shared Function BerichtNamen(ByVal db As String) As List(Of String)
        Dim app As New Microsoft.Office.Interop.Access.Application
        app.OpenCurrentDatabase(db)
        app.DoCmd.OpenReport("rptKunden", Microsoft.Office.Interop.Access.AcView.acViewDesign)
        Return app.Reports("rptKunden").Controls.Cast(Of Microsoft.Office.Interop.Access.Control)().Select(Function(c) c.Name & "/" & c.Tag).ToList()
    End Function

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
                         Assert.True(Feld(Of CheckBox)(f, "chkChangeCodeModul").Checked)
                         Waehlen(f, 1, "frmKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Contains("Private Sub cmdSchliessen_Click()", Objekt(db, "Form", "frmKunden"))
        Assert.Contains("MsgBox [Forms]![frmKunden]![txtKundename]", Objekt(db, "Module", "mdlAllgemein"))
        Assert.Equal("SELECT * FROM tblKunden WHERE KundeName = [Forms]![frmKunden]![txtKundename];", Objekt(db, "Query", "qryKunden"))
    End Sub

    <Fact>
    Public Sub OptionenUmfang_SteuerelementeMitEreignisprozedurBleiben()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                         Feld(Of CheckBox)(f, "chkChangeCodeModul").Checked = True
                         Feld(Of CheckBox)(f, "chkNoEventProc").Checked = True
                         Assert.False(Feld(Of CheckBox)(f, "chkChangeProcStartLine").Checked)
                         Waehlen(f, 1, "frmKunden")
                     End Sub, Antwort("Achtung!", DialogResult.Yes))
        Assert.Contains("Befehl4/", Namen(db, "frmKunden"))
        Assert.Contains("Private Sub Befehl4_Click()", Objekt(db, "Form", "frmKunden"))
    End Sub
End Class
