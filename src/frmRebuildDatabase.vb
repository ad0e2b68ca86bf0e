Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

''' <summary>
''' Dialog that builds a copy of the database open in appAcc. Objects move as text through a scratch
''' file in the target folder, and appNew is a second Access instance that holds the copy.
''' </summary>
Public Class frmRebuildDatabase

    Private Sub frmRebuildDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strCurrentDBPath As String

        strCurrentDBPath = appAcc.CurrentProject.FullName
        ' An empty FullName means no database is open, and the dialog closes itself.
        If strCurrentDBPath = String.Empty Then
            MsgBox("Bitte öffnen Sie zuerst eine Datenbank.",
                   MsgBoxStyle.Information)
            Me.Close()
        Else
            ' Must run before the name is built, because the suffix comes from the loaded options.
            OptionenVorbelegen()

            Dim fiFile As New System.IO.FileInfo(strCurrentDBPath)
            ' Example: "C:\Daten\Kunden.accdb" with suffix "Rebuild" gives "Kunden_Rebuild.accdb"
            ' in "C:\Daten". An empty suffix gives "Kunden_.accdb".
            txtDBNeuName.Text = _
                System.IO.Path.GetFileNameWithoutExtension(fiFile.Name) & "_" & _
                txtSuffixNewDatabaseName.Text & fiFile.Extension
            txtDBNeuPfad.Text = fiFile.DirectoryName
        End If

    End Sub

    Private Sub cmdVerzeichnisauswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerzeichnisauswahl.Click

        Dim dlgFolderBrowser As New FolderBrowserDialog
        Dim dlgResult As Windows.Forms.DialogResult

        dlgFolderBrowser.Description = _
            "Bitte Pfad zur neuen Datenbank auswählen"
        dlgFolderBrowser.SelectedPath = txtDBNeuPfad.Text
        dlgResult = dlgFolderBrowser.ShowDialog(Me)
        If dlgResult = Windows.Forms.DialogResult.OK Then
            txtDBNeuPfad.Text = dlgFolderBrowser.SelectedPath
        End If

    End Sub

    Private Sub cmdRebuildDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRebuildDatabase.Click

        Dim appNew As Microsoft.Office.Interop.Access.Application = Nothing
        Dim strDBNeuName As String
        Dim strDBNeuPfad As String
        Dim strText As String
        Dim strTitle As String
        Dim obj As Access.AccessObject
        Const strCurrType As String = "MDE-Datei"

        If IstMDEDatei(appAcc.CurrentDb) Then
            strTitle = _
                "Aktion nicht möglich!"
            strText = _
                "In einer " & strCurrType & " ist diese Funktion nicht möglich."
            MsgBox(strText, MsgBoxStyle.Exclamation, strTitle)
            Exit Sub
        End If
        If Not String.IsNullOrWhiteSpace(txtDBNeuName.Text) Then
            strDBNeuName = txtDBNeuName.Text
        Else
            strTitle = "Aktion abgebrochen!"
            strText = "Bitte geben Sie einen Namen für die neue DB ein."
            MsgBox(strText, MsgBoxStyle.Exclamation, strTitle)
            tabSchritte.SelectedTab = pgeDatenbank
            txtDBNeuName.Focus()
            txtDBNeuName.SelectAll()
            Exit Sub
        End If
        If Not String.IsNullOrWhiteSpace(txtDBNeuPfad.Text) Then
            strDBNeuPfad = txtDBNeuPfad.Text
            ' Substring is safe here, because the text is known to be non-blank. Example:
            ' "C:\Daten" becomes "C:\Daten\", so later path & name concatenations line up.
            If strDBNeuPfad.Substring(strDBNeuPfad.Length - 1) <> "\" Then
                strDBNeuPfad &= "\"
            End If
        Else
            strTitle = "Aktion abgebrochen!"
            strText = "Bitte geben Sie einen Pfad für die neue DB ein."
            MsgBox(strText, MsgBoxStyle.Exclamation, strTitle)
            tabSchritte.SelectedTab = pgeDatenbank
            txtDBNeuPfad.Focus()
            txtDBNeuPfad.SelectAll()
            Exit Sub
        End If
        ' Runs after the input checks but before anything is created or written on disk; it stops
        ' without a message of its own.
        If NochDBObjekteOffen(appAcc.CurrentDb) Then
            Exit Sub
        End If
        If Not System.IO.Directory.Exists(strDBNeuPfad) Then
            ' The indices follow the item order set in the designer: 0 is "Nachfragen", 1 is
            ' "Anlegen". Any other index creates nothing and the run goes on.
            Select Case cboPfadNichtVorhanden.SelectedIndex
                Case 0
                    strTitle = _
                        "Pfad anlegen?"
                    strText = _
                        "Der von Ihnen angegebene Pfad existiert nicht." & vbNewLine & vbNewLine & _
                        "Soll der Pfad jetzt angelegt werden?"
                    ' DefaultButton2 makes No the default; No and Cancel both abort.
                    If MsgBox(strText, MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNoCancel, strTitle) = vbYes Then
                        System.IO.Directory.CreateDirectory(strDBNeuPfad)
                    Else
                        Exit Sub
                    End If
                Case 1
                    System.IO.Directory.CreateDirectory(strDBNeuPfad)
            End Select
        End If
        ' Dir returns an empty string when no file matches.
        If Dir(strDBNeuPfad & strDBNeuName) <> vbNullString Then
            ' Index 1 is "Überschreiben": nothing is asked. Once overwriting is confirmed or chosen,
            ' the existing file is deleted, so the copy is built into a fresh file.
            Select Case cboDateiBereitsVorhanden.SelectedIndex
                Case 0
                    strTitle = _
                        "Datenbank überschreiben?"
                    strText = _
                        "Die von Ihnen angegebene Datei existiert bereits." & vbNewLine & vbNewLine & _
                        "Soll die Datei überschrieben werden?"
                    If MsgBox(strText, MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNoCancel, strTitle) <> vbYes Then
                        Exit Sub
                    End If
                Case 1
            End Select
            System.IO.File.Delete(strDBNeuPfad & strDBNeuName)
        End If
        Try
            ' The result tab is cleared and shown before the first step, so progress lines appear
            ' as they are added.
            txtErgebnis.Text = String.Empty
            tabSchritte.SelectedTab = pgeErgebnis
            ErgebnisEintragen("Kopie der Datenbank wird erstellt: ", fNewRowBefore:=False, fNewRowAfter:=True)
            ErgebnisEintragen("- Daten und sonstige Objekte werden exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
            ' This step writes straight to the target file and is logged as exporting data and
            ' other objects. KopieOeffnen then opens that same file, so this step must run before
            ' it and before every import loop.
            appAcc.SaveAsText(Access.AcObjectType.acDataAccessPage, "", strDBNeuPfad & strDBNeuName)
            ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)

            appNew = New Microsoft.Office.Interop.Access.Application
            If Not KopieOeffnen(appNew, strDBNeuPfad, strDBNeuName) Then
                Exit Sub
            End If

            ' All objects pass through one scratch file, CurrObj.txt, in the target folder, which
            ' is overwritten for each object. It is deleted after the loops and again in Finally.
            ' Queries come from CurrentData; forms, reports, macros and modules come from
            ' CurrentProject.
            For Each obj In appAcc.CurrentData.AllQueries
                ErgebnisEintragen("- Abfrage " & obj.Name & " wird exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                appAcc.SaveAsText(Access.AcObjectType.acQuery, obj.Name, strDBNeuPfad & "CurrObj.txt")
                appNew.LoadFromText(Access.AcObjectType.acQuery, obj.Name, strDBNeuPfad & "CurrObj.txt")
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            Next
            For Each obj In appAcc.CurrentProject.AllForms
                ErgebnisEintragen("- Formular " & obj.Name & " wird exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                appAcc.SaveAsText(Access.AcObjectType.acForm, obj.Name, strDBNeuPfad & "CurrObj.txt")
                strText = TextAusDateiEinlesen(strDBNeuPfad & "CurrObj.txt")
                ' NoSaveCTIWhenDisabled lines are stripped from every form and report whatever the
                ' check boxes say. Printer blocks and unknown properties are stripped only when
                ' their box is checked.
                strText = ExtractNoSaveCTI(strText)
                If chkExtractPrinterFromForms.Checked Then
                    strText = ExtractPrinterSections(strText)
                End If
                If chkExtractUnknownProperties.Checked Then
                    strText = ExtractUnknownProperties(strText)
                End If
                ' The edited text is written back to the scratch file before LoadFromText, because
                ' LoadFromText reads only from a file.
                TextInDateiSpeichern(strDBNeuPfad & "CurrObj.txt", strText)
                appNew.LoadFromText(Access.AcObjectType.acForm, obj.Name, strDBNeuPfad & "CurrObj.txt")
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            Next
            For Each obj In appAcc.CurrentProject.AllReports
                ErgebnisEintragen("- Bericht " & obj.Name & " wird exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                appAcc.SaveAsText(Access.AcObjectType.acReport, obj.Name, strDBNeuPfad & "CurrObj.txt")
                strText = TextAusDateiEinlesen(strDBNeuPfad & "CurrObj.txt")
                strText = ExtractNoSaveCTI(strText)
                If chkExtractPrinterFromReports.Checked Then
                    strText = ExtractPrinterSections(strText)
                End If
                If chkExtractUnknownProperties.Checked Then
                    strText = ExtractUnknownProperties(strText)
                End If
                TextInDateiSpeichern(strDBNeuPfad & "CurrObj.txt", strText)
                appNew.LoadFromText(Access.AcObjectType.acReport, obj.Name, strDBNeuPfad & "CurrObj.txt")
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            Next
            For Each obj In appAcc.CurrentProject.AllMacros
                ErgebnisEintragen("- Makro " & obj.Name & " wird exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                appAcc.SaveAsText(Access.AcObjectType.acMacro, obj.Name, strDBNeuPfad & "CurrObj.txt")
                appNew.LoadFromText(Access.AcObjectType.acMacro, obj.Name, strDBNeuPfad & "CurrObj.txt")
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            Next
            For Each obj In appAcc.CurrentProject.AllModules
                ErgebnisEintragen("- Modul " & obj.Name & " wird exportiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                appAcc.SaveAsText(Access.AcObjectType.acModule, obj.Name, strDBNeuPfad & "CurrObj.txt")
                appNew.LoadFromText(Access.AcObjectType.acModule, obj.Name, strDBNeuPfad & "CurrObj.txt")
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            Next

            ErgebnisEintragen("- Verweise werden übernommen ...", fNewRowBefore:=False, fNewRowAfter:=False)
            If Not VerweiseUebernehmen(appNew) Then
                Exit Sub
            End If
            ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)

            ErgebnisEintragen("- Argumente für Bedingte Compilierung werden übernommen ...", fNewRowBefore:=False, fNewRowAfter:=False)
            If Not CondCompArgsUebernehmen(appNew) Then
                Exit Sub
            End If
            ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)

            If chkCompileNewDB.Checked Then
                ErgebnisEintragen("- VBA-Code wird kompiliert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                ' The command is skipped when the copy already reports itself compiled.
                If Not appNew.IsCompiled Then
                    appNew.RunCommand(Access.AcCommand.acCmdCompileAndSaveAllModules)
                End If
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            End If

            System.IO.File.Delete(strDBNeuPfad & "CurrObj.txt")
            ' The copy is closed, appNew quit and released before compacting, so the compact step is
            ' handed a file that appNew no longer has open. Finally then has nothing left to do.
            appNew.CloseCurrentDatabase()
            appNew.Quit()
            GC.Collect()
            If Runtime.InteropServices.Marshal.IsComObject(appNew) Then Runtime.InteropServices.Marshal.ReleaseComObject(appNew)
            appNew = Nothing
            If chkCompactNewDB.Checked Then
                ErgebnisEintragen("- Datenbank wird komprimiert ...", fNewRowBefore:=False, fNewRowAfter:=False)
                ' Gets the full path of the copy, which is closed by now. A False result stops the
                ' run without the success line.
                If Not fCompactWSH(strDBNeuPfad & strDBNeuName) Then
                    Exit Sub
                End If
                ErgebnisEintragen("erledigt!", fNewRowBefore:=False, fNewRowAfter:=True)
            End If
            ErgebnisEintragen("Die Kopie der Datenbank wurde erfolgreich erstellt.", fNewRowBefore:=True, fNewRowAfter:=True)
        Catch ex As Exception
            Throw
        Finally
            System.IO.File.Delete(strDBNeuPfad & "CurrObj.txt")
            GC.Collect()
            ' appNew is Nothing when the first export failed or the run came through.
            If appNew IsNot Nothing Then
                appNew.Quit()
                If Runtime.InteropServices.Marshal.IsComObject(appNew) Then Runtime.InteropServices.Marshal.ReleaseComObject(appNew)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Appends text to the result box. Callers write "… ..." with fNewRowAfter False and then
    ''' "erledigt!" with True, giving one line such as "- Modul X wird exportiert ...erledigt!".
    ''' </summary>
    Private Sub ErgebnisEintragen(ByVal strNeueZeile As String, Optional ByVal fNewRowBefore As Boolean = False, Optional ByVal fNewRowAfter As Boolean = True)

        ' Ergebnis eintragen

        Dim strNewRowBefore As String = String.Empty
        Dim strNewRowAfter As String = String.Empty

        Dim strAktErgebnis As String
        Dim strNeuErgebnis As String

        strAktErgebnis = txtErgebnis.Text
        If fNewRowBefore Then
            strNewRowBefore = vbNewLine
        End If
        If fNewRowAfter Then
            strNewRowAfter = vbNewLine
        End If
        strNeuErgebnis = strNewRowBefore & strNeueZeile & strNewRowAfter
        txtErgebnis.Text = strAktErgebnis & strNeuErgebnis
        ' The caret is moved to the end so ScrollToCaret keeps the newest line visible.
        txtErgebnis.SelectionStart = txtErgebnis.TextLength
        txtErgebnis.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Opens the new file in appNew and returns False on any error, so the caller can end the run.
    ''' </summary>
    Private Function KopieOeffnen(ByRef appNew As Microsoft.Office.Interop.Access.Application, ByVal strDBNeuPfad As String, ByVal strDBNeuName As String) As Boolean

        Dim dbsNew As Microsoft.Office.Interop.Access.Dao.Database
        Dim strCurrPWD As String = String.Empty
        Dim strText As String
        Dim strTitle As String

        If Not String.IsNullOrWhiteSpace(txtPWD.Text) Then
            strCurrPWD = txtPWD.Text
        End If
        Try
            ' The file is opened through DBEngine first, with the password in the connect string,
            ' so a password error surfaces before OpenCurrentDatabase. A blank box gives the
            ' connect string ";pwd=".
            dbsNew = appNew.DBEngine.OpenDatabase(strDBNeuPfad & strDBNeuName, False, False, ";pwd=" & strCurrPWD)
            appNew.OpenCurrentDatabase(strDBNeuPfad & strDBNeuName, False)
            KopieOeffnen = True
        Catch comx As Runtime.InteropServices.COMException
            ' This one COM error code is reported as a wrong password when the box holds text and
            ' as a missing password when the box is blank. Any other failure shows its own
            ' message. Either way False is returned, and the caller stops.
            If comx.ErrorCode = -2146825257 Then
                If Not String.IsNullOrWhiteSpace(txtPWD.Text) Then
                    tabSchritte.SelectedTab = pgeDatenbank
                    txtPWD.Focus()
                    txtPWD.SelectAll()
                    strTitle = "Passwort falsch!"
                    strText = _
                        "Das eingegebene Datenbankpasswort ist falsch." & vbNewLine & vbNewLine & _
                        "Bitte korrigieren Sie das Datenbankpasswort."
                    MsgBox(strText, MsgBoxStyle.Exclamation, strTitle)
                Else
                    tabSchritte.SelectedTab = pgeDatenbank
                    txtPWD.Focus()
                    txtPWD.SelectAll()
                    strTitle = "Passwort fehlt!"
                    strText = _
                        "Diese Datenbank ist durch ein Datenbankpasswort geschützt." & vbNewLine & vbNewLine & _
                        "Bitte erfassen Sie das Datenbankpasswort."
                    MsgBox(strText, MsgBoxStyle.Exclamation, strTitle)
                End If
            Else
                MsgBox(comx.Message, MsgBoxStyle.Exclamation, "Aktion abgebrochen!")
            End If
            KopieOeffnen = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Aktion abgebrochen!")
            KopieOeffnen = False
        Finally
            If dbsNew IsNot Nothing Then dbsNew.Close()
            dbsNew = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Encoding.Default with BOM detection switched on: a byte order mark, if present, decides the
    ''' encoding; otherwise the system ANSI code page is used. Closing the reader also closes the
    ''' FileStream.
    ''' </summary>
    Private Function TextAusDateiEinlesen(ByVal strDatei As String) As String

        ' Basiert auf: http://www.activevb.de/rubriken/werkstatt/file/textdatei/defaultcoding.html
        ' Letzter Zugriff: 28.11.2006 15:19:46

        Dim fls As System.IO.FileStream
        Dim tra As System.IO.StreamReader

        fls = New System.IO.FileStream(strDatei, IO.FileMode.Open, IO.FileAccess.Read)
        tra = New System.IO.StreamReader(fls, System.Text.Encoding.Default, True)
        Try
            TextAusDateiEinlesen = tra.ReadToEnd
        Catch myEx As Exception
            Throw
        Finally
            tra.Close()
        End Try

    End Function

    Private Sub TextInDateiSpeichern(ByVal strDatei As String, ByVal strText As String)

        ' Basiert auf: http://www.activevb.de/rubriken/werkstatt/file/textdatei/defaultcoding.html
        ' Letzter Zugriff: 28.11.2006 15:19:46

        Dim strDateiTMP As String
        Dim fls As System.IO.FileStream
        Dim twr As System.IO.StreamWriter

        strDateiTMP = strDatei & ".tmp"
        fls = New System.IO.FileStream(strDateiTMP, IO.FileMode.Create, IO.FileAccess.Write)
        twr = New System.IO.StreamWriter(fls, System.Text.Encoding.Default)
        Try
            twr.Write(strText)
            twr.Close()
            System.IO.File.Delete(strDatei)
            System.IO.File.Move(strDateiTMP, strDatei)
        Catch ex As Exception
            Throw
        Finally
            ' Closing a second time after the Close in Try is harmless.
            twr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The pattern ends at the value "=1" and has no "End", so only the single property line is
    ''' removed, together with the newline and indentation in front of it.
    ''' </summary>
    Private Function ExtractNoSaveCTI(ByVal strText As String) As String

        ' =================================================================================================
        ' DESCRIPTION:
        ' - Extrahiert "NoSaveCTIWhenDisabled =1" aus der angegebenen Zeichenfolge.
        ' - Die Funktion geht davon aus, dass alle Return-Codes im Format "Chr(13) und Chr(10)"
        '   codiert sind.
        ' =================================================================================================
        ' PARAMETERS:
        ' strText - Text, aus dem "NoSaveCTIWhenDisabled =1" extrahiert werden soll
        ' =================================================================================================
        ' RETURNS:
        ' Veränderte Version von "strText".
        ' =================================================================================================
        ' REQUIRES:
        ' - Imports System.Text.RegularExpressions
        ' =================================================================================================

        Dim rgx As Regex

        rgx = New Regex( _
            "\n(\s)+" & _
            "NoSaveCTIWhenDisabled =1", _
            RegexOptions.Singleline _
            )
        Try
            ExtractNoSaveCTI = rgx.Replace(strText, String.Empty)
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each pass removes only blocks of its own tag, and all three passes run on the same text.
    ''' </summary>
    Private Function ExtractPrinterSections(ByVal strText As String) As String

        ' =================================================================================================
        ' ########################################################
        ' # Extrahiert die Printer-Section aus einem Formular/Bericht.
        ' ########################################################
        '
        ' Relevante Access-Etiketten:
        ' "PrtDevMode = Begin" bis "End"
        ' "PrtDevNames = Begin" bis "End"
        ' "PrtMip = Begin" bis "End"
        ' =================================================================================================

        Try
            strText = ExtractPrtMip(strText)
            strText = ExtractPrtDevMode(strText)
            strText = ExtractPrtDevNames(strText)
        Catch ex As Exception
            Throw
        End Try

        ExtractPrinterSections = strText

    End Function

    ''' <summary>
    ''' Removes every "PrtMip = Begin" block, from the newline before it up to the first "End" that
    ''' follows. Worked example: "…Caption =\"Kunden\"\n        PrtMip = Begin\n        End\n
    ''' End" becomes "…Caption =\"Kunden\"\n    End". The enclosing object's End stays.
    ''' </summary>
    Private Function ExtractPrtMip(ByVal strText As String) As String

        ' =================================================================================================
        ' DESCRIPTION:
        ' - Extrahiert die "PrtMip" aus der angegebenen Zeichenfolge.
        ' - Die Funktion geht davon aus, dass alle Return-Codes im Format "Chr(13) und Chr(10)"
        '   codiert sind.
        ' =================================================================================================
        ' PARAMETERS:
        ' strText - Text, aus dem "PrtMip"-Section extrahiert werden soll
        ' =================================================================================================
        ' RETURNS:
        ' Veränderte Version von "strText".
        ' =================================================================================================
        ' NOTES:
        ' - Access-Etikett: "PrtMip = Begin" bis "End"
        ' =================================================================================================
        ' REQUIRES:
        ' - Imports System.Text.RegularExpressions
        ' =================================================================================================

        Dim rgx As Regex

        ' =================================================================================================
        ' ########################################################
        ' # "PrtMip"-Section entfernen.
        ' # Schematischer Aufbau eines Vorkommens in einem Formular / Bericht:
        ' ########################################################
        '    Begin
        '        RecSrcDt = Begin
        '            0x03df601a73354840
        '        End
        '        RecordSource =""
        '        Caption ="Kunden"
        '        PrtMip = Begin
        '        End
        '    End
        ' ########################################################
        ' =================================================================================================

        ' \n(\s)+ - Neue Zeile, danach werden anfangs Whitespace (\s) übergangen.
        ' PrtMip = Begin - Text "PrtMip = Begin"
        ' (.|\n)+?End - Zeichen aus (. - beliebige Einzelzeichen | \n - neue Zeile) + so wenig wie möglich
        '               Trifft auf "End" zu.

        rgx = New Regex( _
            "\n(\s)+" & _
            "PrtMip = Begin(.|\n)+?End", _
            RegexOptions.Multiline _
            )
        Try
            ExtractPrtMip = rgx.Replace(strText, String.Empty)
        Catch
            Throw
        End Try

    End Function

    Private Function ExtractPrtDevMode(ByVal strText As String) As String

        ' =================================================================================================
        ' DESCRIPTION:
        ' - Extrahiert die "PrtDevMode" aus der angegebenen Zeichenfolge.
        ' - Die Funktion geht davon aus, dass alle Return-Codes im Format "Chr(13) und Chr(10)"
        '   codiert sind.
        ' =================================================================================================
        ' PARAMETERS:
        ' strText - Text, aus dem "PrtDevMode"-Section extrahiert werden soll
        ' =================================================================================================
        ' RETURNS:
        ' Veränderte Version von "strText".
        ' =================================================================================================
        ' NOTES:
        ' - Access-Etikett: "PrtDevMode = Begin" bis "End"
        ' =================================================================================================
        ' REQUIRES:
        ' - Imports System.Text.RegularExpressions
        ' =================================================================================================

        Dim rgx As Regex

        ' =================================================================================================
        ' ########################################################
        ' # "PrtDevMode"-Section entfernen.
        ' # Schematischer Aufbau eines Vorkommens in einem Formular / Bericht:
        ' ########################################################
        '    Begin
        '        RecSrcDt = Begin
        '            0x03df601a73354840
        '        End
        '        Caption ="Kunden"
        '        PrtDevMode = Begin
        '            dmDeviceName = "Acrobat PDFWriter"
        '        End
        '    End
        ' ########################################################
        ' =================================================================================================

        ' \n(\s)+ - Neue Zeile, danach werden anfangs Whitespace (\s) übergangen.
        ' PrtDevMode = Begin - Text "PrtDevMode = Begin"
        ' (.|\n)+?End - Zeichen aus (. - beliebige Einzelzeichen | \n - neue Zeile) + so wenig wie möglich
        '               Trifft auf "End" zu.

        rgx = New Regex( _
            "\n(\s)+" & _
            "PrtDevMode = Begin(.|\n)+?End", _
            RegexOptions.Multiline _
            )
        Try
            ExtractPrtDevMode = rgx.Replace(strText, String.Empty)
        Catch
            Throw
        End Try

    End Function

    Private Function ExtractPrtDevNames(ByVal strText As String) As String

        ' =================================================================================================
        ' DESCRIPTION:
        ' - Extrahiert die "PrtDevNames"-Section aus der angegebenen Zeichenfolge.
        ' - Die Funktion geht davon aus, dass alle Return-Codes im Format "Chr(13) und Chr(10)"
        '   codiert sind.
        ' =================================================================================================
        ' PARAMETERS:
        ' strText - Text, aus dem "PrtDevNames"-Section extrahiert werden soll
        ' =================================================================================================
        ' RETURNS:
        ' Veränderte Version von "strText".
        ' =================================================================================================
        ' NOTES:
        ' - Access-Etikett: "PrtDevNames = Begin" bis "End"
        ' =================================================================================================
        ' REQUIRES:
        ' - Imports System.Text.RegularExpressions
        ' =================================================================================================

        Dim rgx As Regex

        ' =================================================================================================
        ' ########################################################
        ' # "PrtDevNames"-Section entfernen.
        ' # Schematischer Aufbau eines Vorkommens in einem Formular / Bericht:
        ' ########################################################
        '    Begin
        '        RecSrcDt = Begin
        '            0x03df601a73354840
        '        End
        '        Caption ="Kunden"
        '        PrtDevNames = Begin
        '            dmDriverName = "\x"
        '        End
        '    End
        ' ########################################################
        ' =================================================================================================

        ' \n(\s)+ - Neue Zeile, danach werden anfangs Whitespace (\s) übergangen.
        ' PrtDevNames = Begin - Text "PrtDevNames = Begin"
        ' (.|\n)+?End - Zeichen aus (. - beliebige Einzelzeichen | \n - neue Zeile) + so wenig wie möglich
        '               Trifft auf "End" zu.

        rgx = New Regex( _
            "\n(\s)+" & _
            "PrtDevNames = Begin(.|\n)+?End", _
            RegexOptions.Multiline _
            )
        Try
            ExtractPrtDevNames = rgx.Replace(strText, String.Empty)
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same scheme as the printer blocks, applied to "UnknownProp": everything from the newline
    ''' before the tag up to the first following "End" is dropped.
    ''' </summary>
    Private Function ExtractUnknownProperties(ByVal strText As String) As String

        ' =================================================================================================
        ' ########################################################
        ' # Extrahiert alle Unknown Properties im angegebenen Text.
        ' ########################################################
        ' =================================================================================================

        Dim rgx As Regex

        ' \n(\s)+ - Neue Zeile, danach werden anfangs Whitespace (\s) übergangen.
        ' UnknownProp - Text "UnknownProp"
        ' (.|\n)+?End - Zeichen aus (. - beliebige Einzelzeichen | \n - neue Zeile) + soviel wie nötig
        '               Trifft auf "End" zu.
        rgx = New Regex( _
            "\n(\s)+" & _
            "UnknownProp(.|\n)+?End", _
            RegexOptions.Multiline _
            )
        Try
            ExtractUnknownProperties = rgx.Replace(strText, String.Empty)
        Catch
            Throw
        End Try

    End Function

    Private Function VerweiseUebernehmen(ByRef appNew As Microsoft.Office.Interop.Access.Application) As Boolean

        ' =================================================================================================
        ' Bestehende Verweise aus der aktuellen Datenbank in die neue Datenbank übernehmen.
        ' Diese Prozedur sorgt auch dafür, dass Verweise auf DAO und Access berücksichtigt werden.
        ' =================================================================================================

        Dim ref As Access.Reference
        Dim strGUID As String
        Dim strImportPath As String

        ' =================================================================================================
        ' Alle bestehenden Verweise entfernen.
        ' =================================================================================================
        For Each ref In appNew.References.Cast(Of Access.Reference)().ToList()
            With ref
                ' Non-built-in references are removed from the copy first, from a list taken
                ' beforehand so that a removal does not skip the next reference. This way the add
                ' loop below starts from built-in references only and does not meet the same
                ' library twice.
                If .BuiltIn = False Then
                    appNew.References.Remove(ref)
                End If
            End With
        Next ref

        ' =================================================================================================
        ' Alle Verweise der angegebenen Datenbank auch in der Zieldatenbank herstellen.
        ' =================================================================================================
        For Each ref In appAcc.References
            With ref
                If .BuiltIn = False Then
                    ' =================================================================================================
                    ' Verweise werden unterschiedlich hinzugefügt, je nachdem ob es GUIDs
                    ' oder Abhängigkeiten sind. Sie können also nicht alle MIT demselben Befehl
                    ' hinzugefügt werden!
                    ' => Verweis auf TLB? TLD? DLL? Dann über Pfad einbinden...
                    ' => Verweis auf alles sonstige? Dann kann davon ausgegangen werden, das
                    '    es GUID-Verweise sind. Dann über den GUID einbinden...
                    ' Die Kriterien, die unterschieden werden können, sind wie folgt:
                    ' =================================================================================================
                    If ref.Kind = 0 Then
                        ' References of Kind 0 are added by GUID, with 0 passed as major and
                        ' minor. Every other kind is added from its full file path.
                        strGUID = ref.Guid
                        appNew.References.AddFromGuid(strGUID, 0, 0)
                    Else
                        strImportPath = ref.FullPath
                        appNew.References.AddFromFile(strImportPath)
                    End If
                End If
            End With
        Next ref

        ' Returns True once both loops finish; an error in either loop leaves as an exception, not
        ' as False.
        VerweiseUebernehmen = True

    End Function

    ''' <summary>
    ''' Copies the option string unchanged, so an empty value in the current database becomes empty
    ''' in the copy as well. Always returns True once SetOption returns.
    ''' </summary>
    Private Function CondCompArgsUebernehmen(ByRef appNew As Microsoft.Office.Interop.Access.Application) As Boolean

        ' =================================================================================================
        ' Die Argument für "Bedingte Compilierung" aus der aktuellen Datenbank in die angegebene
        ' Datenbank übernehmen.
        ' =================================================================================================

        Dim strCondCompArgs As String

        strCondCompArgs = appAcc.GetOption("Conditional Compilation Arguments").ToString
        appNew.SetOption("Conditional Compilation Arguments", strCondCompArgs)

        CondCompArgsUebernehmen = True

    End Function

    ''' <summary>
    ''' Combo indices and check states are read from the same value names that cmdSaveOptions_Click
    ''' writes.
    ''' </summary>
    Private Sub OptionenVorbelegen()

        ' =================================================================================================
        ' DESCRIPTION:
        ' Die optionalen Einstellungen laden und im Dialog vorbelegen.
        ' =================================================================================================
        cboPfadNichtVorhanden.SelectedIndex = intOptionLesen("PathDoesNotExist", "0")
        cboDateiBereitsVorhanden.SelectedIndex = intOptionLesen("FileAlreadyExists", "0")
        chkExtractPrinterFromForms.Checked = OptionLesen("ExtractPrinterSectionFromForms", "-1")
        chkExtractPrinterFromReports.Checked = OptionLesen("ExtractPrinterSectionFromReports", "-1")
        chkExtractUnknownProperties.Checked = OptionLesen("ExtractUnknownProperties", "-1")
        chkCompileNewDB.Checked = OptionLesen("CompileNewDB", "-1")
        chkCompactNewDB.Checked = OptionLesen("CompactNewDB", "-1")
        txtSuffixNewDatabaseName.Text = strOptionLesen("SuffixNewDatabaseName", "Rebuild")

    End Sub

    ''' <summary>
    ''' The key path follows the layout VB's SaveSetting uses under HKEY_CURRENT_USER. Check states
    ''' are stored as "True" or "False", while loading falls back to "-1", so both forms reach
    ''' OptionLesen.
    ''' </summary>
    Private Sub cmdSaveOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveOptions.Click

        Dim regKey As Microsoft.Win32.RegistryKey = Nothing

        Try
            ' =================================================================================================
            ' Nur der Pfad unterhalb von "HKEY_CURRENT_USER" ist relevant.
            ' =================================================================================================
            ' CreateSubKey opens the key for writing and creates it when it does not exist yet.
            regKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\Team-Braritor-Tools\TM RebuildDatabase")
            regKey.SetValue("PathDoesNotExist", cboPfadNichtVorhanden.SelectedIndex.ToString)
            regKey.SetValue("FileAlreadyExists", cboDateiBereitsVorhanden.SelectedIndex.ToString)
            regKey.SetValue("ExtractPrinterSectionFromForms", chkExtractPrinterFromForms.Checked.ToString)
            regKey.SetValue("ExtractPrinterSectionFromReports", chkExtractPrinterFromReports.Checked.ToString)
            regKey.SetValue("ExtractUnknownProperties", chkExtractUnknownProperties.Checked.ToString)
            regKey.SetValue("CompileNewDB", chkCompileNewDB.Checked.ToString)
            regKey.SetValue("CompactNewDB", chkCompactNewDB.Checked.ToString)
            regKey.SetValue("SuffixNewDatabaseName", txtSuffixNewDatabaseName.Text)
        Catch ex As Exception
            Throw
        Finally
            If regKey IsNot Nothing Then regKey.Close()
        End Try

    End Sub

End Class
