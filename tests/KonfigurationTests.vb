Imports System.IO

''' <summary>
''' Tests the tool configuration dialog opened by the more-tools group's launcher, the configuration
''' rows it saves, and the ribbon buttons built from them.
''' </summary>
Public Class KonfigurationTests
    ''' <summary>Eine Bibliothek mit der öffentlichen Funktion Start im Ordner der Datenbank.</summary>
    Private Shared Function Bibliothek(ByVal db As String) As String
        ' The library is placed in the database's folder, so the saved Pfad equals that folder.
        Dim datei = Path.Combine(Path.GetDirectoryName(db), "Bibliothek.accda")
        ' An XML database whose module mdlStart defines Start, the function named in the tool row.
        File.WriteAllText(datei, "<Database Password="""" Compiled=""True""><Module Name=""mdlStart"">Public Function Start()" & vbLf & "End Function</Module></Database>")
        Return datei
    End Function

    Private Shared Function Tabelle(ByVal f As Form) As DataTable
        Return CType(Feld(Of DataGridView)(f, "dgvKonfiguration").DataSource, DataTable)
    End Function

    ''' <summary>Die Zeile des Grids, die an die Zeile mit dem ToolName gebunden ist.</summary>
    Private Shared Function GridZeile(ByVal dgv As DataGridView, ByVal name As String) As DataGridViewRow
        ' Rows without a DataRowView, such as the grid's new-row placeholder, are skipped, and
        ' First throws if no row carries the name.
        Return dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) TypeOf r.DataBoundItem Is DataRowView AndAlso name.Equals(CType(r.DataBoundItem, DataRowView)("ToolName")))
    End Function

    ''' <summary>Wie ein Klick in die Zelle des Grids.</summary>
    Private Shared Sub ZelleKlicken(ByVal dgv As DataGridView, ByVal spalte As Integer, ByVal zeile As Integer)
        ' OnCellClick is protected, so reflection raises CellClick as a mouse click would, with
        ' column and row index as arguments.
        dgv.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(spalte, zeile)})
    End Sub

    ''' <summary>Access mit Fenster; konfiguriert im Dialog ein Tool mit der Bibliothek und gibt das Fenster zurück.</summary>
    Private Shared Function Konfigurieren(ByVal app As Microsoft.Office.Interop.Access.Application, ByVal bib As String) As RibbonFenster
        ' The window is created before configuring, so the test can check that the new button
        ' appears in this already open window.
        Dim fenster As New RibbonFenster(app)
        Bedienen(Sub() AddIn(app).showForm(Knopf("grpWeitereTools_dlB")),
                 Schritt("frmKonfiguration", Sub(f)
                                                 Dim dgv = Feld(Of DataGridView)(f, "dgvKonfiguration")
                                                 Assert.False(dgv.Columns("pkID").Visible)
                                                 Assert.Equal({"large", "normal"}, CType(dgv.Columns("Groesse"), DataGridViewComboBoxColumn).Items.Cast(Of String)())
                                                 ' Values are given in column order. Pfad and Datei
                                                 ' stay Nothing here and are filled from the file
                                                 ' chosen in the dialog.
                                                 Tabelle(f).Rows.Add(Nothing, "Mein Tool", Nothing, Nothing, "Start", "normal", "Startet mein Tool", "HappyFace")
                                                 ' Clicking column 7 opens the Add-In auswählen
                                                 ' dialog modally. While this step waits inside that
                                                 ' click, Bedienen's timer keeps ticking and answers
                                                 ' the dialog with the next step.
                                                 ZelleKlicken(dgv, 7, GridZeile(dgv, "Mein Tool").Index)
                                                 ' Eine Zelle bearbeiten und OK klicken, ohne die Zeile zu verlassen.
                                                 dgv.CurrentCell = GridZeile(dgv, "Mein Tool").Cells("Screentip")
                                                 dgv.BeginEdit(True)
                                                 dgv.EditingControl.Text = "Neuer Tipp"
                                                 ' Clicking OK while the cell is still in edit mode
                                                 ' must still commit Neuer Tipp, as the saved row
                                                 ' shows.
                                                 Klick(f, "cmdOK")
                                             End Sub),
                 Schritt("Add-In auswählen", Sub(f)
                                                 ' The file name box is found as the only empty combo
                                                 ' box, and the Open button by its text.
                                                 Dim name = f.Controls.OfType(Of ComboBox)().Single(Function(c) c.Text = "")
                                                 name.Text = bib
                                                 f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
                                             End Sub))
        Return fenster
    End Function

    Private Shared Function Buttons(ByVal fenster As RibbonFenster) As List(Of Button)
        ' Each control in Leiste is a group whose first child holds that group's buttons.
        Return fenster.Leiste.Controls.Cast(Of Control)().SelectMany(Function(g) g.Controls(0).Controls.OfType(Of Button)()).ToList()
    End Function

    <Fact>
    Public Sub Konfigurieren_SpeichertUndZeigtDenNeuenButtonSofort()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        Dim bib = Bibliothek(db)
        Dim fenster = Konfigurieren(app, bib)
        Dim knopf = Buttons(fenster).Single(Function(b) b.Text = "Mein Tool")
        Dim zeilen As New DataSet
        ' Reads the configuration table back from the settings database.
        Team_Braritor_Tools.Hilfsfunktionen.myOptionen.DatenKonfiguration().Fill(zeilen)
        ' Monos DataGridView legt beim Wechsel der Zeile leere Zeilen an; sie zählen hier nicht.
        Dim zeile = zeilen.Tables(0).Rows.Cast(Of DataRow)().Single(Function(r) Not IsDBNull(r("ToolName")))
        ' Pfad is stored as the folder with a trailing separator, and Datei as the bare file name.
        Assert.Equal({Path.GetDirectoryName(bib) & Path.DirectorySeparatorChar, "Bibliothek.accda", "normal", "Neuer Tipp"}, {zeile("Pfad"), zeile("Datei"), zeile("Groesse"), zeile("Screentip")})
    End Sub

    <Fact>
    Public Sub ToolStarten_RuftRunMitDerBibliothekAuf()
        Dim db = NeueDatenbank()
        Dim app = AccessStarten(db)
        Dim fenster = Konfigurieren(app, Bibliothek(db))
        Dim ausgabe As New StringWriter
        Dim vorher = Console.Out
        ' The console is redirected to capture what pressing the button writes, and it is restored
        ' in Finally so later tests are not affected.
        Console.SetOut(ausgabe)
        Try
            Druecken(Buttons(fenster).Single(Function(b) b.Text = "Mein Tool"))
        Finally
            Console.SetOut(vorher)
        End Try
        ' The captured line shows Run being called with the function Start and the library's full
        ' path.
        Assert.Equal("Run Start in " & Path.Combine(Path.GetDirectoryName(db), "Bibliothek.accda"), ausgabe.ToString().Trim())

        ' Overwriting the library with an empty database removes Start, so the button now reports
        ' that it cannot find Bibliothek.Start.
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(db), "Bibliothek.accda"), "<Database Password="""" Compiled=""True"" />")
        Dim gesehen = Bedienen(Sub() Druecken(Buttons(fenster).Single(Function(b) b.Text = "Mein Tool")), Antwort("nicht finden"))
        Assert.Contains("Bibliothek.Start", gesehen.Single())
        app.CloseCurrentDatabase()
        ' With no database open, the button answers with the open-a-database message.
        Bedienen(Sub() Druecken(Buttons(fenster).Single(Function(b) b.Text = "Mein Tool")), Antwort("Bitte öffnen Sie zuerst eine Datenbank."))
    End Sub

    <Fact>
    Public Sub Loeschen_OhneAuswahlMeldetUndNeinBehaeltDieZeile()
        Dim app = AccessStarten()
        ' -1 cannot be a row count, so it shows whether the step ever got as far as counting.
        Dim zeilen = -1
        Bedienen(Sub() AddIn(app).showForm(Knopf("grpWeitereTools_dlB")),
                 Schritt("frmKonfiguration", Sub(f)
                                                 Dim dgv = Feld(Of DataGridView)(f, "dgvKonfiguration")
                                                 Tabelle(f).Rows.Add(Nothing, "Bleibt")
                                                 dgv.CurrentCell = GridZeile(dgv, "Bleibt").Cells("ToolName")
                                                 ' With a current row, delete asks for confirmation
                                                 ' and names the tool between >> and <<; answering No
                                                 ' keeps the row.
                                                 Klick(f, "cmdDelete")
                                                 dgv.CurrentCell = Nothing
                                                 ' Without a current cell, delete shows the
                                                 ' choose-an-add-in message instead.
                                                 Klick(f, "cmdDelete")
                                                 ' The rows are counted before Close, while the bound
                                                 ' table is still reachable through the grid.
                                                 zeilen = Tabelle(f).Select("ToolName = 'Bleibt'").Length
                                                 f.Close()
                                             End Sub),
                 Antwort(">> Bleibt <<", DialogResult.No),
                 Antwort("Bitte wählen Sie erst ein Add-In aus der Liste aus."))
        Assert.Equal(1, zeilen)
    End Sub
End Class
