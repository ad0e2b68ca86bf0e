''' <summary>
''' Holds shared helpers for an Access add-in: a lazily created options object, a check whether a
''' DAO database is marked as compiled, a compaction that launches a second msaccess.exe, and a pass
''' that offers to close each open database object. fCompactWSH and NochDBObjekteOffen read the
''' module-level appAcc, so they can only be called after it has been assigned. IstMDEDatei and
''' myOptionen do not touch appAcc. NochDBObjekteOffen inspects tables, queries, forms, reports,
''' macros and modules in that order, and stops at the first object the user declines to close.
''' </summary>
Module Hilfsfunktionen

    ''' <summary>
    ''' Die Access-Instanz, in die das Add-In geladen ist. Connect.OnConnection setzt sie.
    ''' </summary>
    Public appAcc As Microsoft.Office.Interop.Access.Application

    ''' <summary>
    ''' Backing field for myOptionen; it stays Nothing until the first call and then holds the one
    ''' instance every later call returns.
    ''' </summary>
    Private _myOptionen As Optionen
    ''' <summary>
    ''' Lazy accessor: the first call creates the Optionen object, and every later call hands back
    ''' that same object, so all callers share its state.
    ''' </summary>
    Public Function myOptionen() As Optionen
        If _myOptionen Is Nothing Then
            _myOptionen = New Optionen
        End If
        myOptionen = _myOptionen
    End Function

    ''' <summary>
    ''' Returns True only when the database has an "MDE" property whose value is "T". A missing
    ''' property raises an error that On Error Resume Next swallows, so Err.Number is non-zero and
    ''' the result is False.
    ''' </summary>
    Public Function IstMDEDatei(db As Microsoft.Office.Interop.Access.Dao.Database) As Boolean
        On Error Resume Next

        Dim Erg As String

        Erg = db.Properties("MDE").Value.ToString
        If (Err.Number = 0) And (Erg = "T") Then
            IstMDEDatei = True
        Else
            IstMDEDatei = False
        End If

    End Function


    ''' <summary>
    ''' Compacts the file at strDB by running msaccess.exe with /COMPACT in a hidden window (style
    ''' 0) and waiting for it to exit (True). The exit code from Run is ignored, so True only means
    ''' the process started and ended.
    ''' </summary>
    Public Function fCompactWSH(strDB As String) As Boolean
        Dim objWSH ' Objekt: Windows Scripting Host
        Dim stAccessDir As String
        Dim strCmd As String

        fCompactWSH = False

        ' Windows Scripting Host-Objekt anlegen
        ' (Windows Scripting Host benötigt):
        objWSH = CreateObject("WScript.Shell")

        ' The opening quote goes in front of the Access folder, and the closing quote follows the
        ' exe name on the next line; the concatenation relies on the folder ending in a path
        ' separator. Example: folder C:\Office\ and db D:\x.mdb give "C:\Office\msaccess.exe"
        ' "D:\x.mdb" /COMPACT.
        stAccessDir = """" & appAcc.SysCmd(Microsoft.Office.Interop.Access.AcSysCmdAction.acSysCmdAccessDir).ToString

        strCmd = stAccessDir & "msaccess.exe"" """ & strDB & """ /COMPACT"

        ' Access starten:
        objWSH.Run(strCmd, 0, True)

        fCompactWSH = True
    End Function


    ''' <summary>
    ''' Returns True when the user refuses to close some open object, and False when nothing is open
    ''' or everything was closed. A refusal returns immediately, so later categories go unchecked.
    ''' </summary>
    Public Function NochDBObjekteOffen(db As Microsoft.Office.Interop.Access.Dao.Database) As Boolean
        Dim tdf As Microsoft.Office.Interop.Access.Dao.TableDef
        Dim qdf As Microsoft.Office.Interop.Access.Dao.QueryDef
        Dim bytStatus As Byte
        Dim i As Integer, iCount As Integer
        Dim acObj As Microsoft.Office.Interop.Access.AccessObject
        Dim strMsg As String
        Dim Answer As MsgBoxResult

        ' Preset to True so that every Exit Function taken on a refusal reports that objects are
        ' still open.
        NochDBObjekteOffen = True

        ' Tabellen geöffnet?
        For Each tdf In db.TableDefs

            ' acSysCmdGetObjectState returns a state bitmask; 0 means closed, and any other value,
            ' such as open, dirty or new, is treated as open.
            bytStatus = Convert.ToByte(appAcc.SysCmd(
                Microsoft.Office.Interop.Access.AcSysCmdAction.acSysCmdGetObjectState,
                Microsoft.Office.Interop.Access.AcObjectType.acTable,
                tdf.Name
            ))

            If bytStatus <> 0 Then
                ' Tabelle ist geöffnet.
                strMsg = "Die Tabelle " & tdf.Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie die Tabelle jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")

                If Answer = MsgBoxResult.Yes Then
                    ' acSavePrompt lets Access ask the user about unsaved changes before it closes
                    ' the table.
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acTable,
                        tdf.Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
            End If

        Next tdf

        ' Abfragen geöffnet?
        For Each qdf In db.QueryDefs
            bytStatus = Convert.ToByte(appAcc.SysCmd(
                Microsoft.Office.Interop.Access.AcSysCmdAction.acSysCmdGetObjectState,
                Microsoft.Office.Interop.Access.AcObjectType.acQuery,
                qdf.Name
            ))

            If bytStatus <> 0 Then
                ' Abfrage ist geöffnet.
                strMsg = "Die Abfrage " & qdf.Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie die Abfrage jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")

                If Answer = MsgBoxResult.Yes Then
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acQuery,
                        qdf.Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
            End If

        Next qdf

        ' Formulare geöffnet?
        If appAcc.Forms.Count > 0 Then
            ' Every entry in Forms is an open form, so no state check is needed here. The loop
            ' counts down because closing a form removes it from the collection. With 3 forms, i
            ' runs 2, 1, 0, and each index stays valid after the higher ones are gone.
            iCount = appAcc.Forms.Count
            i = iCount - 1
            Do While i >= 0
                strMsg = "Das Formular " & appAcc.Forms(i).Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie das Formular jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")
                If Answer = MsgBoxResult.Yes Then
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acForm,
                        appAcc.Forms(i).Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
                i = i - 1
            Loop
        End If

        ' Berichte geöffnet?
        If appAcc.Reports.Count > 0 Then
            ' Same countdown as for forms: closing a report shrinks Reports, so walking from the
            ' last index down keeps the lower indexes valid.
            iCount = appAcc.Reports.Count
            i = iCount - 1
            Do While i >= 0
                strMsg = "Der Bericht " & appAcc.Reports(i).Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie den Bericht jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")
                If Answer = MsgBoxResult.Yes Then
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acReport,
                        appAcc.Reports(i).Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
                i = i - 1
            Loop
        End If

        ' Makros geöffnet?
        For Each acObj In appAcc.CurrentProject.AllMacros
            ' AllMacros lists every macro in the project, open or not, so IsLoaded filters it down
            ' to the open ones.
            If acObj.IsLoaded Then
                ' Makro ist geöffnet.
                strMsg = "Das Makro " & acObj.Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie das Makro jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")
                If Answer = MsgBoxResult.Yes Then
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acMacro,
                        acObj.Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
            End If
        Next acObj

        ' The VBA editor's main window is hidden before the module check, and it stays hidden
        ' after the function returns.
        appAcc.VBE.MainWindow.Visible = False

        ' Module geöffnet?
        For Each acObj In appAcc.CurrentProject.AllModules
            ' AllModules likewise includes closed modules, and only the loaded ones are offered
            ' for closing.
            If acObj.IsLoaded Then
                ' Modul ist geöffnet.
                strMsg = "Das Modul " & acObj.Name & " ist noch geöffnet." & vbCrLf &
                         "In diesem Zustand kann keine Kopie der Datenbank" & vbCrLf &
                         "erstellt werden." & vbCrLf & vbCrLf &
                         "Möchten Sie das Modul jetzt schliessen?"
                Answer = MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "TM-RebuildDatabase")
                If Answer = MsgBoxResult.Yes Then
                    appAcc.DoCmd.Close(
                        Microsoft.Office.Interop.Access.AcObjectType.acModule,
                        acObj.Name,
                        Microsoft.Office.Interop.Access.AcCloseSave.acSavePrompt
                    )
                Else
                    ' Abbruch
                    Exit Function
                End If
            End If
        Next acObj

        ' Reached only when nothing was open or every prompt was answered with Yes.
        NochDBObjekteOffen = False
    End Function


End Module
