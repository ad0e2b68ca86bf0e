Imports System.Xml.Linq
Imports Microsoft.Office.Interop

Public Class ConnectTests
    <Fact>
    Public Sub Start_ZeigtRibbonMitWeiterenToolsUndLegtEinstellungenAn()
        Dim app = AccessStarten(NeueDatenbank())
        Dim xml = XDocument.Parse(AddIn(app).GetCustomUI("Microsoft.Access.Database"))
        Dim ids = xml.Descendants().Where(Function(x) x.Name.LocalName = "button").Select(Function(x) CStr(x.Attribute("id"))).ToList()
        ' Fixes the document order of every button element, including the more-tools group's
        ' dialog launcher, which is itself a button element.
        Assert.Equal({"btnRebuildDatabase", "btnFixControlNames", "btnAnleitung", "grpWeitereTools_dlB", "btnHistorie", "btnAbout"}, ids)
        ' AccessStarten deletes this settings file first, so its existence shows that connecting
        ' the add-in created it.
        Assert.True(IO.File.Exists(Einstellungen))
    End Sub

    <Fact>
    Public Sub About_OeffnetUndOkSchliesst()
        Dim app = AccessStarten()
        ' showForm runs on Bedienen's own thread. The step waits for a window whose type is
        ' frmAbout and clicks cmdOK, and gesehen records that window's title, About.
        Dim gesehen = Bedienen(Sub() AddIn(app).showForm(Knopf("btnAbout")),
                               Schritt("frmAbout", Sub(f) Klick(f, "cmdOK")))
        Assert.Equal({"About"}, gesehen)
    End Sub

    <Fact>
    Public Sub OhneDatenbank_MeldetUndOeffnetNichts()
        Dim app = AccessStarten()
        Dim gesehen = Bedienen(Sub() AddIn(app).showForm(Knopf("btnFixControlNames")),
                               Antwort("Bitte öffnen Sie zuerst eine Datenbank."))
        ' Only the message step is queued, and Single checks that exactly one window was answered.
        Assert.Single(gesehen)
    End Sub

    <Fact>
    Public Sub RibbonAusEinstellungen_EinButtonJeZeile()
        Dim app = AccessStarten()
        Dim da = Team_Braritor_Tools.Hilfsfunktionen.myOptionen.DatenKonfiguration()
        ' An OleDbCommandBuilder built on the adapter, with its type taken from the adapter's own
        ' assembly, supplies the insert command that da.Update needs for the added rows.
        Activator.CreateInstance(da.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommandBuilder"), da)
        Dim ds As New System.Data.DataSet
        da.Fill(ds, "K")
        ' Path /tools/, file Abc.accdb and function Start give the tag /tools/Abc.Start. The empty
        ' size and image become large and ChangeToTentativeAcceptInvitation.
        ds.Tables("K").Rows.Add(Nothing, "Müller & Söhne's", "/tools/", "Abc.accdb", "Start", "", "Tipp <mehr>", "")
        ds.Tables("K").Rows.Add(Nothing, " ", "", "", "", "normal", "", "HappyFace")
        da.Update(ds.Tables("K"))
        Dim xml = XDocument.Parse(AddIn(app).GetCustomUI("Microsoft.Access.Database"))
        Dim knoepfe = xml.Descendants().Where(Function(x) CStr(x.Attribute("onAction")) = "showAddIn").ToList()
        ' Ids drop spaces, the ampersand and the apostrophe but keep umlauts, then append the row
        ' number. So Müller & Söhne's in row 1 gives btnMüllerSöhnes1, and a blank name in row 2
        ' gives btn2.
        Assert.Equal({"btnMüllerSöhnes1", "btn2"}, knoepfe.Select(Function(k) CStr(k.Attribute("id"))))
        Dim attribute = {"size", "label", "screentip", "imageMso", "tag"}
        ' Label and screentip keep &, ' and <, and XDocument.Parse still succeeds, so GetCustomUI
        ' must escape them in the XML.
        Assert.Equal({"large", "Müller & Söhne's", "Tipp <mehr>", "ChangeToTentativeAcceptInvitation", "/tools/Abc.Start"}, attribute.Select(Function(a) CStr(knoepfe(0).Attribute(a))))
        ' Blank texts become ???, and an empty path, file and function leave only the dot of the
        ' tag.
        Assert.Equal({"normal", "???", "???", "HappyFace", "."}, attribute.Select(Function(a) CStr(knoepfe(1).Attribute(a))))
    End Sub

    <Fact>
    Public Sub AnleitungUndHistorie_OeffnenMitIhrenTexten()
        Dim app = AccessStarten()
        Dim texte As New List(Of String)
        Bedienen(Sub() AddIn(app).showForm(Knopf("btnAnleitung")), Schritt("frmAnleitung", Sub(f) Klick(f, "cmdOK")))
        Bedienen(Sub() AddIn(app).showForm(Knopf("btnHistorie")),
                 Schritt("frmHistory", Sub(f)
                                           For Each n In {"txtTeamBraritorTools", "txtRebuildDatabase", "txtFixControlNames", "txtWeitereAddIns"}
                                               texte.Add(Feld(Of TextBox)(f, n).Text)
                                           Next
                                           f.Close()
                                       End Sub))
        Assert.Equal(4, texte.Count)
        ' Each of the four history texts read before closing must begin with Version.
        Assert.All(texte, Sub(t) Assert.StartsWith("Version", t))
    End Sub
End Class
