Imports System.IO
Imports System.Threading
Imports Microsoft.Office.Interop

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Startet Access (den Stand-in) mit einer Datenbank und dem Add-In, wie der Host es tut, und beantwortet Dialoge.</summary>
Public Module Hilfe
    Public ReadOnly Ordner As String = Path.GetDirectoryName(GetType(Hilfe).Assembly.Location)
    Public ReadOnly Einstellungen As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Team-Braritor.de", "Team-Braritor-Tools", "Team-Braritor-Tools.mdb")

    ''' <summary>Eine neue Datenbankdatei in einem eigenen Ordner, aus Beispiel.accdb oder dem gegebenen XML.</summary>
    Public Function NeueDatenbank(Optional ByVal xml As String = Nothing, Optional ByVal name As String = "Test.accdb") As String
        Dim dir = Path.Combine(Path.GetTempPath(), "tbt-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim datei = Path.Combine(dir, name)
        If xml Is Nothing Then File.Copy(Path.Combine(Ordner, "Beispiel.accdb"), datei) Else File.WriteAllText(datei, xml)
        Return datei
    End Function

    ''' <summary>Access mit der Datenbank (oder ohne) und dem geladenen, verbundenen Add-In.</summary>
    Public Function AccessStarten(Optional ByVal datenbank As String = Nothing) As Access.Application
        ' Jeder Test beginnt mit einer neuen Einstellungsdatenbank und ohne gespeicherte Optionen.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\Team-Braritor-Tools\TM RebuildDatabase", False)
        Dim hilfsfunktionen = GetType(Team_Braritor_Tools.Connect).Assembly.GetType("Team_Braritor_Tools.Hilfsfunktionen")
        hilfsfunktionen.GetField("_myOptionen", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        File.Delete(Einstellungen)
        Dim app As New Access.Application
        If datenbank IsNot Nothing Then app.OpenCurrentDatabase(datenbank)
        app.COMAddIns.Laden(Ordner, app)
        app.COMAddIns.Item("Team_Braritor_Tools.Connect").Connect = True
        Return app
    End Function

    Public Function AddIn(ByVal app As Access.Application) As Team_Braritor_Tools.Connect
        Return CType(app.COMAddIns.Item("Team_Braritor_Tools.Connect").Instanz, Team_Braritor_Tools.Connect)
    End Function

    Public Function Knopf(ByVal id As String, Optional ByVal tag As String = "") As Microsoft.Office.Core.IRibbonControl
        Return New Microsoft.Office.Core.RibbonControl(id, tag)
    End Function

    ''' <summary>Der Text eines Meldungsfensters (MsgBox) oder der Titel eines anderen Fensters.</summary>
    Public Function Meldung(ByVal f As Form) As String
        Dim feld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(feld Is Nothing, f.Text, CStr(feld.GetValue(f)))
    End Function

    ''' <summary>
    ''' Führt die Aktion in einem eigenen Thread aus; jeder Schritt wartet auf ein neues oberstes Fenster, das
    ''' zu seinem Namen (Typ, Titel oder Meldungstext) passt, und handelt dann darin. Gibt die Texte der
    ''' behandelten Fenster zurück.
    ''' </summary>
    Public Function Bedienen(ByVal aktion As Action, ParamArray schritte As Tuple(Of String, Action(Of Form))()) As List(Of String)
        Dim gesehen As New List(Of String)
        Dim fehler As Exception = Nothing
        Dim offen As New Queue(Of Tuple(Of String, Action(Of Form)))(schritte)
        Dim t As New Thread(
            Sub()
                Dim uhr As New System.Windows.Forms.Timer With {.Interval = 50}
                Dim erledigt As New HashSet(Of Form)
                AddHandler uhr.Tick,
                    Sub()
                        If offen.Count = 0 Then Return
                        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.IsHandleCreated)
                        If f Is Nothing Then Return
                        Dim s = offen.Peek()
                        If Not (f.GetType().Name = s.Item1 OrElse f.Text = s.Item1 OrElse Meldung(f).Contains(s.Item1)) Then Return
                        offen.Dequeue()
                        gesehen.Add(Meldung(f))
                        ' Erst nach dem Tick ausführen: ein Timer feuert unter Mono nicht, solange sein Tick läuft.
                        f.BeginInvoke(Sub()
                                          Try
                                              s.Item2.Invoke(f)
                                          Catch ex As Exception
                                              fehler = ex
                                              offen.Clear()
                                              f.Close()
                                          End Try
                                      End Sub)
                    End Sub
                uhr.Start()
                Try
                    aktion()
                Catch ex As Exception
                    If fehler Is Nothing Then fehler = ex
                Finally
                    uhr.Stop()
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(60)) Then
            Throw New TimeoutException("Dialog blieb offen: " & String.Join(" | ", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.Text & ": " & Meldung(x))) & "; gesehen: " & String.Join(" | ", gesehen))
        End If
        If fehler IsNot Nothing Then Throw New Exception("Fehler: " & fehler.Message, fehler)
        If offen.Count > 0 Then Throw New Exception("Nicht erschienen: " & offen.Peek().Item1 & "; gesehen: " & String.Join(" | ", gesehen))
        Return gesehen
    End Function

    ''' <summary>Klickt den Ribbon-Button, handelt im Dialog und schließt ihn; danach die weiteren Schritte.</summary>
    Public Function ImDialog(ByVal app As Access.Application, ByVal knopfId As String, ByVal formular As String, ByVal tun As Action(Of Form), ParamArray danach As Tuple(Of String, Action(Of Form))()) As List(Of String)
        Dim schritte As New List(Of Tuple(Of String, Action(Of Form))) From {Schritt(formular, Sub(f)
                                                                                                  tun(f)
                                                                                                  f.Close()
                                                                                              End Sub)}
        schritte.AddRange(danach)
        Return Bedienen(Sub() AddIn(app).showForm(Knopf(knopfId)), schritte.ToArray())
    End Function

    Public Function Schritt(ByVal name As String, ByVal tun As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(name, tun)
    End Function

    ''' <summary>Beantwortet ein Meldungsfenster mit dem Ergebnis (schließt es).</summary>
    Public Function Antwort(ByVal name As String, Optional ByVal ergebnis As DialogResult = DialogResult.OK) As Tuple(Of String, Action(Of Form))
        Return Schritt(name, Sub(f) f.DialogResult = ergebnis)
    End Function

    ''' <summary>Beantwortet eine InputBox mit dem Text.</summary>
    Public Function Eingabe(ByVal name As String, ByVal text As String) As Tuple(Of String, Action(Of Form))
        Return Schritt(name, Sub(f)
                                 Dim alle = f.Controls.Cast(Of Control)().ToList()
                                 alle.OfType(Of TextBox)().First().Text = text
                                 alle.OfType(Of Button)().First(Function(b) b.Text.Contains("OK")).PerformClick()
                             End Sub)
    End Function

    Public Function Feld(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Klickt den Button, nachdem die Registerseite gewählt ist, auf der er steht.</summary>
    ''' <summary>Ein Klick auf einen Button des Ribbon-Fensters, das der Test nicht anzeigt.</summary>
    Public Sub Druecken(ByVal b As Button)
        b.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    Public Sub Klick(ByVal f As Form, ByVal name As String)
        Dim b = Feld(Of Button)(f, name)
        Dim seite = TryCast(b.Parent, TabPage)
        If seite IsNot Nothing Then CType(seite.Parent, TabControl).SelectedTab = seite
        b.PerformClick()
    End Sub
End Module
