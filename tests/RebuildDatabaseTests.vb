Imports System.IO
Imports System.Xml.Linq

Public Class RebuildDatabaseTests
    ''' <summary>Öffnet den Dialog, handelt darin und schließt ihn; danach die weiteren Schritte. Gibt den Ergebnistext zurück.</summary>
    Private Shared Function ImDialog(ByVal app As Microsoft.Office.Interop.Access.Application, ByVal tun As Action(Of Form), ParamArray danach As Tuple(Of String, Action(Of Form))()) As String
        Dim ergebnis As String = Nothing
        Dim schritte As New List(Of Tuple(Of String, Action(Of Form))) From {Schritt("frmRebuildDatabase", Sub(f)
                                                                                                                   tun(f)
                                                                                                                   ergebnis = Feld(Of TextBox)(f, "txtErgebnis").Text
                                                                                                                   f.Close()
                                                                                                               End Sub)}
        schritte.AddRange(danach)
        Bedienen(Sub() AddIn(app).showForm(Knopf("btnRebuildDatabase")), schritte.ToArray())
        Return ergebnis
    End Function

    Private Shared Function KopiePfad(ByVal db As String) As String
        Return Path.Combine(Path.GetDirectoryName(db), Path.GetFileNameWithoutExtension(db) & "_Rebuild" & Path.GetExtension(db))
    End Function

    <Fact>
    Public Sub Rebuild_SchreibtKompilierteKompakteKopieMitAllenObjekten()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        Dim ergebnis = ImDialog(app, Sub(f) Klick(f, "cmdRebuildDatabase"))
        Assert.EndsWith("Die Kopie der Datenbank wurde erfolgreich erstellt." & vbNewLine, ergebnis)
        Dim schritte = ergebnis.Split({vbNewLine}, StringSplitOptions.None).Where(Function(z) z.StartsWith("- ")).ToList()
        Assert.Equal(9, schritte.Count)
        Assert.All(schritte, Sub(z) Assert.EndsWith("erledigt!", z))
        Assert.Contains("- Datenbank wird komprimiert ...erledigt!", schritte)
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(db), "CurrObj.txt")))

        Dim kopie = KopiePfad(db)
        Assert.DoesNotContain(vbLf & "  <", File.ReadAllText(kopie))
        Dim neu As New Microsoft.Office.Interop.Access.Application
        neu.OpenCurrentDatabase(kopie)
        Assert.Equal({"qryKunden", "frmKunden", "rptKunden", "mdlAllgemein"},
                     neu.CurrentData.AllQueries.Concat(neu.CurrentProject.AllForms).Concat(neu.CurrentProject.AllReports).Concat(neu.CurrentProject.AllModules).Select(Function(o) o.Name))
        Assert.Equal({"tblKunden"}, neu.CurrentDb().TableDefs.Select(Function(t) t.Name))
        Assert.Equal({"VBA", "Access", "{420B2830-E718-11CF-893D-00A0C9054228}"}, neu.References.Cast(Of Microsoft.Office.Interop.Access.Reference)().Select(Function(r) r.Name))
        Assert.Equal("DEBUG = 1", neu.GetOption("Conditional Compilation Arguments"))
        Assert.True(neu.IsCompiled)
        Dim formular = XDocument.Load(kopie).Root.Elements("Form").Single().Value
        Assert.DoesNotContain("NoSaveCTIWhenDisabled", formular)
        Assert.DoesNotContain("PrtMip", formular)
        Assert.DoesNotContain("PrtDevMode", formular)
        Assert.Contains("Private Sub Befehl4_Click()", formular)
    End Sub
End Class
