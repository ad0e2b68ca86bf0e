Imports System.IO
Imports System.Xml.Linq

Public Class RebuildDatabaseTests
    ''' <summary>Wie Hilfe.ImDialog; gibt den Ergebnistext zurück.</summary>
    Private Shared Function ImDialog(ByVal app As Microsoft.Office.Interop.Access.Application, ByVal tun As Action(Of Form), ParamArray danach As Tuple(Of String, Action(Of Form))()) As String
        ' The result starts as Nothing and is only set inside the callback, so the caller gets
        ' Nothing if Hilfe.ImDialog never runs it.
        Dim ergebnis As String = Nothing
        ' Fixes the button and form names so that every test drives the same rebuild dialog. The
        ' extra steps in danach are passed on unchanged.
        Hilfe.ImDialog(app, "btnRebuildDatabase", "frmRebuildDatabase", Sub(f)
                                                                           tun(f)
                                                                           ' The text is read after tun has finished, so it
                                                                           ' shows the output of the last action that tun
                                                                           ' performed, not an earlier one.
                                                                           ergebnis = Feld(Of TextBox)(f, "txtErgebnis").Text
                                                                       End Sub, danach)
        Return ergebnis
    End Function

    Private Shared Function KopiePfad(ByVal db As String) As String
        ' Builds the default name expected for the copy: same folder, base name plus "_Rebuild",
        ' original extension. For example, C:\x\Test.accdb becomes C:\x\Test_Rebuild.accdb.
        Return Path.Combine(Path.GetDirectoryName(db), Path.GetFileNameWithoutExtension(db) & "_Rebuild" & Path.GetExtension(db))
    End Function

    <Fact>
    Public Sub Rebuild_SchreibtKompilierteKompakteKopieMitAllenObjekten()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ' Runs the rebuild with the options as the dialog presets them, and no prompt answers are
        ' supplied.
        Dim ergebnis = ImDialog(app, Sub(f) Klick(f, "cmdRebuildDatabase"))
        Assert.EndsWith("Die Kopie der Datenbank wurde erfolgreich erstellt." & vbNewLine, ergebnis)
        ' Progress lines are recognised by their "- " prefix. StringSplitOptions.None keeps empty
        ' pieces, but the filter drops them together with the closing message.
        Dim schritte = ergebnis.Split({vbNewLine}, StringSplitOptions.None).Where(Function(z) z.StartsWith("- ")).ToList()
        ' With the preset options exactly nine progress steps are expected, and each one must end
        ' in "erledigt!".
        Assert.Equal(9, schritte.Count)
        Assert.All(schritte, Sub(z) Assert.EndsWith("erledigt!", z))
        Assert.Contains("- Datenbank wird komprimiert ...erledigt!", schritte)
        ' CurrObj.txt must not be left behind in the source folder after a successful run.
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(db), "CurrObj.txt")))

        Dim kopie = KopiePfad(db)
        ' The copy's text must not contain a line feed followed by a two-space-indented element.
        Assert.DoesNotContain(vbLf & "  <", File.ReadAllText(kopie))
        Dim neu As New Microsoft.Office.Interop.Access.Application
        neu.OpenCurrentDatabase(kopie)
        ' Assert.Equal compares sequences in order. The expected names therefore follow the
        ' concatenation order: queries, then forms, reports and modules.
        Assert.Equal({"qryKunden", "frmKunden", "rptKunden", "mdlAllgemein"},
                     neu.CurrentData.AllQueries.Concat(neu.CurrentProject.AllForms).Concat(neu.CurrentProject.AllReports).Concat(neu.CurrentProject.AllModules).Select(Function(o) o.Name))
        Assert.Equal({"tblKunden"}, neu.CurrentDb().TableDefs.Select(Function(t) t.Name))
        Assert.Equal({"VBA", "Access", "{420B2830-E718-11CF-893D-00A0C9054228}"}, neu.References.Cast(Of Microsoft.Office.Interop.Access.Reference)().Select(Function(r) r.Name))
        Assert.Equal("DEBUG = 1", neu.GetOption("Conditional Compilation Arguments"))
        Assert.True(neu.IsCompiled)
        ' Single() throws if the copy holds no Form element or more than one, so this also checks
        ' that the form was written exactly once.
        Dim formular = XDocument.Load(kopie).Root.Elements("Form").Single().Value
        ' With the preset options, the form's printer data and this property are stripped, but its
        ' code module (checked below) is kept.
        Assert.DoesNotContain("NoSaveCTIWhenDisabled", formular)
        Assert.DoesNotContain("PrtMip", formular)
        Assert.DoesNotContain("PrtDevMode", formular)
        Assert.Contains("Private Sub Befehl4_Click()", formular)
        Dim bericht = XDocument.Load(kopie).Root.Elements("Report").Single().Value
        ' Printer data and unknown properties are removed from the report, while ordinary control
        ' definitions such as Linie1 remain.
        Assert.DoesNotContain("PrtDevNames", bericht)
        Assert.DoesNotContain("UnknownProp", bericht)
        Assert.Contains("Name =""Linie1""", bericht)
    End Sub

    <Fact>
    Public Sub Optionen_GespeichertVorbelegtUndAngewandt()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        ImDialog(app, Sub(f)
                          ' Index 1 is chosen in both combo boxes. Both indices are read back
                          ' later as "11".
                          Feld(Of ComboBox)(f, "cboPfadNichtVorhanden").SelectedIndex = 1
                          Feld(Of ComboBox)(f, "cboDateiBereitsVorhanden").SelectedIndex = 1
                          ' Turns off printer and unknown-property extraction as well as compiling
                          ' and compacting of the new database.
                          For Each n In {"chkExtractPrinterFromForms", "chkExtractPrinterFromReports", "chkExtractUnknownProperties", "chkCompileNewDB", "chkCompactNewDB"}
                              Feld(Of CheckBox)(f, n).Checked = False
                          Next
                          Feld(Of TextBox)(f, "txtSuffixNewDatabaseName").Text = "Neu"
                          ' Saves the options in the first dialog. The second ImDialog opens a
                          ' fresh dialog to check that the saved values are preset.
                          Klick(f, "cmdSaveOptions")
                      End Sub)
        ' Two folder levels that do not exist. No answer is supplied, so with index 1 no path
        ' prompt may appear, and the file must still end up there.
        Dim ziel = Path.Combine(Path.GetDirectoryName(db), "fehlt", "noch")
        Dim vorbelegt As String = Nothing
        Dim ergebnis = ImDialog(app, Sub(f)
                                         ' Joins name, "/", both indices and the checkbox state.
                                         ' With the saved options this gives
                                         ' "Test_Neu.accdb/11False", showing the suffix "Neu"
                                         ' applied to Test.
                                         vorbelegt = Feld(Of TextBox)(f, "txtDBNeuName").Text & "/" & Feld(Of ComboBox)(f, "cboPfadNichtVorhanden").SelectedIndex &
                                             Feld(Of ComboBox)(f, "cboDateiBereitsVorhanden").SelectedIndex & Feld(Of CheckBox)(f, "chkCompactNewDB").Checked
                                         Feld(Of TextBox)(f, "txtDBNeuPfad").Text = ziel
                                         Klick(f, "cmdRebuildDatabase")
                                     End Sub)
        Assert.Equal("Test_Neu.accdb/11False", vorbelegt)
        Assert.EndsWith("erfolgreich erstellt." & vbNewLine, ergebnis)
        Dim formular = XDocument.Load(Path.Combine(ziel, "Test_Neu.accdb")).Root.Elements("Form").Single().Value
        ' With extraction turned off, PrtMip, PrtDevNames and UnknownProp1 stay in the copy.
        ' NoSaveCTIWhenDisabled is still absent either way.
        Assert.Contains("PrtMip", formular)
        Dim bericht = XDocument.Load(Path.Combine(ziel, "Test_Neu.accdb")).Root.Elements("Report").Single().Value
        Assert.Contains("PrtDevNames", bericht)
        Assert.Contains("UnknownProp1", bericht)
        Assert.DoesNotContain("NoSaveCTIWhenDisabled", formular)
        ' CStr of the attribute yields its text value. With compiling off, it must read "False".
        Assert.Equal("False", CStr(XDocument.Load(Path.Combine(ziel, "Test_Neu.accdb")).Root.Attribute("Compiled")))
    End Sub

    <Fact>
    Public Sub Verzeichnisauswahl_UebernimmtDenGewaehltenOrdner()
        Dim pfad As String = Nothing
        ImDialog(AccessStarten(NeueDatenbank()), Sub(f)
                                                     Klick(f, "cmdVerzeichnisauswahl")
                                                     pfad = Feld(Of TextBox)(f, "txtDBNeuPfad").Text
                                                 End Sub,
                 Schritt("Browse For Folder", Sub(f)
                                                  ' Der Ordner "Personal" (HOME) im Baum des Dialogs, wie ein Klick darauf.
                                                  Dim baum = f.Controls.OfType(Of TreeView)().Single()
                                                  ' Searches only the direct children of the tree's
                                                  ' first root node. Single fails if "Personal" is
                                                  ' missing or appears twice.
                                                  baum.SelectedNode = baum.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Personal")
                                                  f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                                              End Sub))
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), pfad)
    End Sub

    <Fact>
    Public Sub Pruefungen_NamePfadOrdnerDateiUndOffeneObjekte()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        Dim ordner = Path.GetDirectoryName(db)
        ImDialog(app, Sub(f)
                          ' A name consisting only of a space must be rejected like an empty name.
                          ' The four answers below are matched in order to the four clicks.
                          Feld(Of TextBox)(f, "txtDBNeuName").Text = " "
                          Klick(f, "cmdRebuildDatabase")
                          Feld(Of TextBox)(f, "txtDBNeuName").Text = "Kopie.accdb"
                          Feld(Of TextBox)(f, "txtDBNeuPfad").Text = ""
                          Klick(f, "cmdRebuildDatabase")
                          ' Answering No to the missing-path prompt must not create the folder, as
                          ' checked after the dialog.
                          Feld(Of TextBox)(f, "txtDBNeuPfad").Text = Path.Combine(ordner, "neu")
                          Klick(f, "cmdRebuildDatabase")
                          Feld(Of TextBox)(f, "txtDBNeuPfad").Text = ordner
                          ' Targeting the source file itself triggers the existing-file prompt.
                          ' Answering No leaves only Test.accdb in the folder.
                          Feld(Of TextBox)(f, "txtDBNeuName").Text = "Test.accdb"
                          Klick(f, "cmdRebuildDatabase")
                      End Sub,
                 Antwort("Bitte geben Sie einen Namen für die neue DB ein."),
                 Antwort("Bitte geben Sie einen Pfad für die neue DB ein."),
                 Antwort("Der von Ihnen angegebene Pfad existiert nicht.", DialogResult.No),
                 Antwort("Die von Ihnen angegebene Datei existiert bereits.", DialogResult.No))
        Assert.False(Directory.Exists(Path.Combine(ordner, "neu")))
        Assert.Equal({"Test.accdb"}, Directory.GetFiles(ordner).Select(Function(d) Path.GetFileName(d)))

        ' A form left open in design view blocks the rebuild. Answering No cancels it, and no copy
        ' is written.
        app.DoCmd.OpenForm("frmKunden", Microsoft.Office.Interop.Access.AcFormView.acDesign)
        ImDialog(app, Sub(f) Klick(f, "cmdRebuildDatabase"), Antwort("Das Formular frmKunden ist noch geöffnet.", DialogResult.No))
        Assert.False(File.Exists(KopiePfad(db)))

        ' Inserts an MDE property right after the Database start tag. If the header text differed,
        ' Replace would change nothing and the expected message would not appear.
        Dim mde = NeueDatenbank(File.ReadAllText(db).Replace("<Database Password="""" Compiled=""True"">", "<Database Password="""" Compiled=""True""><Property Name=""MDE"" Value=""T"" />"), "Test.mde")
        ImDialog(AccessStarten(mde), Sub(f) Klick(f, "cmdRebuildDatabase"), Antwort("In einer MDE-Datei ist diese Funktion nicht möglich."))
        Assert.False(File.Exists(KopiePfad(mde)))
    End Sub

    <Fact>
    Public Sub Kennwort_FehltFalschUndRichtig()
        ' A copy of the sample database whose empty password is replaced by "geheim".
        Dim db = NeueDatenbank(File.ReadAllText(Path.Combine(Ordner, "Beispiel.accdb")).Replace("Password=""""", "Password=""geheim"""))
        Dim app = AccessStarten(db)
        ' The four answers are consumed in the order their messages appear across the three
        ' clicks. The existing-file prompts are answered Yes so the run can continue.
        Dim ergebnis = ImDialog(app, Sub(f)
                                         Klick(f, "cmdRebuildDatabase")
                                         Feld(Of TextBox)(f, "txtPWD").Text = "falsch"
                                         Klick(f, "cmdRebuildDatabase")
                                         ' After a wrong password the dialog must switch back to
                                         ' the pgeDatenbank tab so the password can be re-entered.
                                         Assert.Same(Feld(Of TabPage)(f, "pgeDatenbank"), Feld(Of TabControl)(f, "tabSchritte").SelectedTab)
                                         Feld(Of TextBox)(f, "txtPWD").Text = "geheim"
                                         Klick(f, "cmdRebuildDatabase")
                                     End Sub,
                                Antwort("Diese Datenbank ist durch ein Datenbankpasswort geschützt."),
                                Antwort("Die von Ihnen angegebene Datei existiert bereits.", DialogResult.Yes),
                                Antwort("Das eingegebene Datenbankpasswort ist falsch."),
                                Antwort("Die von Ihnen angegebene Datei existiert bereits.", DialogResult.Yes))
        Assert.EndsWith("erfolgreich erstellt." & vbNewLine, ergebnis)
        ' The rebuilt copy keeps the source's database password.
        Assert.Equal("geheim", CStr(XDocument.Load(KopiePfad(db)).Root.Attribute("Password")))
    End Sub
End Class
