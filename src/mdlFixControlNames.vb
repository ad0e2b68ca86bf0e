' Renames every control of one Access form or report to a prefix convention, and can carry each
' rename into VBA code and saved queries. WarnungAnzeigen asks for confirmation, then copies the
' prefix table and the option flags from frmAddIn into module state. The form or report routine
' opens the object in design view, queues all control names with labels last, and hands each name
' to FixControlName. FixControlName picks a prefix by control type, builds the rest of the name
' through NameAnpassen or a shared counter, and RenameControl assigns it, adding a number on a
' clash. After a rename succeeds, the old and new names go to the module, project and query
' updates, which rely on the procedure list built from the old names before any renaming started.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Access
Imports Microsoft.Vbe.Interop

Module mdlFixControlNames

    ''' <summary>
    ''' A snapshot of the check boxes and the data-field prefix text on frmAddIn, filled by
    ''' LoadOptions at the start of each run so that every control in the run sees the same
    ''' settings.
    ''' </summary>
    Private Structure Opt
        Dim fSaveOldName As Boolean
        Dim fOverrideTag As Boolean
        Dim fNumberControls As Boolean
        ''' <summary>
        ''' When set, a leading data-field prefix is cut from a control source before the source
        ''' becomes part of a name. strDFP holds the allowed prefixes separated by ";".
        ''' </summary>
        Dim fIgnoreDFP As Boolean
        Dim strDFP As String
        ''' <summary>
        ''' When set, a control that already has an event procedure in the object's module is left
        ''' unrenamed.
        ''' </summary>
        Dim fNoEventProc As Boolean
        ''' <summary>
        ''' fChangeProcStartLine turns on the module update. fChangeCodeModul then chooses between
        ''' changing only procedure header lines and changing the whole module, so fChangeCodeModul
        ''' does nothing unless fChangeProcStartLine is also set.
        ''' </summary>
        Dim fChangeProcStartLine As Boolean
        Dim fChangeCodeModul As Boolean
        ''' <summary>
        ''' fChangeCodeProjekt replaces full [Forms]!/[Reports]! references in every module of the
        ''' project. fChangeQueryString does the same in the SQL of saved queries.
        ''' </summary>
        Dim fChangeCodeProjekt As Boolean
        Dim fChangeQueryString As Boolean
    End Structure

    ''' <summary>
    ''' Must be assigned before WarnungAnzeigen runs, because LoadKonvention and LoadOptions read
    ''' its text boxes and check boxes.
    ''' </summary>
    Public frmAddIn As frmFixControlNames
    Private Optionen As Opt
    ''' <summary>
    ''' Filled by splitting Optionen.strDFP on ";" at the start of each form or report run, but only
    ''' when fIgnoreDFP is set. NameAnpassen reads it only in that case.
    ''' </summary>
    Private strDataFieldPraefix() As String
    ''' <summary>
    ''' Procedure names of the class module being processed, in module order and with the names as
    ''' they were before any control was renamed. ListAllProcedures rebuilds it for each object when
    ''' fNoEventProc or fChangeProcStartLine is set.
    ''' </summary>
    Private aProcedures() As String

    ''' <summary>
    ''' One prefix per control type. Slots 1 to 25 are filled in LoadKonvention and read by the
    ''' matching Case in FixControlName; slot 0 is never used. An empty prefix makes StartsWith true
    ''' for every name, so controls of that type keep their names.
    ''' </summary>
    Dim strCtlPraefix(25) As String
    ''' <summary>
    ''' The last number given to a control that fNumberControls numbers (images, lines, rectangles
    ''' ...). Set to 0 for each form or report, so its controls are numbered 1, 2, 3 in turn.
    ''' </summary>
    Private intCtlSeqNum As Integer

    ''' <summary>
    ''' Public entry point. Nothing is loaded or changed unless the user answers Yes. The prefix
    ''' table and the options are read from frmAddIn first, so the per-object routines and
    ''' everything below them work from this snapshot. An object type other than form or report ends
    ''' in an ArgumentException after the loading.
    ''' </summary>
    Public Sub WarnungAnzeigen(ByVal ObjectType As Access.AcObjectType, ByVal ObjektName As String, ByVal NameKonvention As String)

        Dim strMeldung As String

        'Vor der Ausführung eine Sicherheitsabfrage anzeigen
        strMeldung = "Durch diese Aktion werden alle Steuerelemente" & vbNewLine & _
                     "im ausgewählten Objekt umbenannt." & vbNewLine & vbNewLine & _
                     "Wenn bereits Programmcode vorhanden ist, der" & vbNewLine & _
                     "auf die Steuerelemente verweist, dann müssen" & vbNewLine & _
                     "Sie diesen anpassen." & vbNewLine & vbNewLine & _
                     "Sind Sie sicher?"
        ' vbCritical only sets the icon. Any answer other than Yes leaves the object untouched.
        If MsgBox(strMeldung, vbYesNo Or vbCritical, "Achtung!") = vbYes Then
            LoadKonvention(NameKonvention)
            LoadOptions()
            Select Case ObjectType
                Case AcObjectType.acForm
                    FixAllFormControls(ObjektName)
                Case AcObjectType.acReport
                    FixAllReportControls(ObjektName)
                Case Else
                    Throw New ArgumentException("ObjectType " & ObjectType.ToString & "nicht implementiert.")
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Copies the prefix text boxes of frmAddIn into strCtlPraefix. The slot numbers are what links
    ''' this table to FixControlName, so a new control type needs a slot here and a Case in
    ''' FixControlName that uses the same index.
    ''' </summary>
    Private Sub LoadKonvention(ByVal strNameKonvention As String)

        With frmAddIn

            strCtlPraefix(1) = .txtTextfeld.Text
            strCtlPraefix(2) = .txtBezeichnungsfeld.Text
            strCtlPraefix(3) = .txtOptionsgruppe.Text
            strCtlPraefix(4) = .txtOptionsfeld.Text
            strCtlPraefix(5) = .txtKontrollkaestchen.Text
            strCtlPraefix(6) = .txtUmschaltflaeche.Text
            strCtlPraefix(7) = .txtKombinationsfeld.Text
            strCtlPraefix(8) = .txtListenfeld.Text
            strCtlPraefix(9) = .txtBefehlsschaltflaeche.Text
            strCtlPraefix(10) = .txtBild.Text
            strCtlPraefix(11) = .txtOLEObjektfeld.Text
            strCtlPraefix(12) = .txtGebObjektfeld.Text
            strCtlPraefix(13) = .txtSeitenumbruch.Text
            strCtlPraefix(14) = .txtRegistersteuerelement.Text
            strCtlPraefix(15) = .txtRegisterblatt.Text
            strCtlPraefix(16) = .txtUnterformular.Text
            strCtlPraefix(17) = .txtUnterbericht.Text
            strCtlPraefix(18) = .txtLinie.Text
            strCtlPraefix(19) = .txtRechteck.Text
            strCtlPraefix(20) = .txtZusatzsteuerelement.Text
            strCtlPraefix(21) = .txtAnlage.Text
            strCtlPraefix(22) = .txtLeereZelle.Text
            strCtlPraefix(23) = .txtWebBrowser.Text
            strCtlPraefix(24) = .txtNavSteuerelement.Text
            strCtlPraefix(25) = .txtNavSchaltflaeche.Text

        End With

    End Sub

    ''' <summary>
    ''' Reads the option controls once per run into Optionen. Changes made on the form during a run
    ''' take effect only on the next call.
    ''' </summary>
    Private Sub LoadOptions()

        With frmAddIn
            Optionen.fSaveOldName = .chkSaveOldName.Checked
            Optionen.fOverrideTag = .chkOverrideTag.Checked
            Optionen.fNumberControls = .chkNumberControls.Checked
            Optionen.fIgnoreDFP = .chkIgnoreDataFieldPraefix.Checked
            Optionen.strDFP = .txtDataFieldPraefix.Text
            Optionen.fNoEventProc = .chkNoEventProc.Checked
            Optionen.fChangeProcStartLine = .chkChangeProcStartLine.Checked
            Optionen.fChangeCodeModul = .chkChangeCodeModul.Checked
            Optionen.fChangeCodeProjekt = .chkChangeCodeProjekt.Checked
            Optionen.fChangeQueryString = .chkChangeQueryString.Checked
        End With

    End Sub

    ''' <summary>
    ''' Renames all controls of one form. Control names can only be changed in design view. So an
    ''' open instance is closed first, with Access asking whether to save it, and the form is
    ''' reopened in design view. At the end it is saved and closed.
    ''' </summary>
    Private Sub FixAllFormControls(ByVal FormName As String)

        Dim i As Integer
        Dim astrControls() As String
        Dim ctl As Access.Control

        ' The counter restarts for each form, so the numbered controls of each form begin at 1.
        intCtlSeqNum = 0
        If Optionen.fIgnoreDFP = True Then
            strDataFieldPraefix = Split(Optionen.strDFP, ";")
        End If

        'Prüfen ob Formular offen ist. Wenn ja, dann Formular schließen.
        If Convert.ToInt32(appAcc.SysCmd(Access.AcSysCmdAction.acSysCmdGetObjectState, AcObjectType.acForm, FormName)) <> 0 Then
            appAcc.DoCmd.Close(Access.AcObjectType.acForm, FormName, Access.AcCloseSave.acSavePrompt)
        End If

        'Open Form in Design View
        appAcc.DoCmd.OpenForm(FormName, Access.AcFormView.acDesign, , , Access.AcFormOpenDataMode.acFormPropertySettings, Access.AcWindowMode.acWindowNormal)

        'Kleinste Ebene: Öffnen eines Objekts
        Dim frm As Access.Form
        ' frm is used only to collect the names. FixControlName looks the form up again by its
        ' name.
        frm = appAcc.Forms(FormName)

        ' The procedure list is built from the old names before any control is renamed. Without a
        ' module the list holds a single Nothing entry. ControlHasProcedure skips it, and
        ' ChangeAllCodeInModul returns before reading it.
        If Optionen.fNoEventProc = True Or _
            Optionen.fChangeProcStartLine = True Then
            If appAcc.Forms(FormName).HasModule Then
                ListAllProcedures("Form_" & FormName)
            Else
                ReDim aProcedures(0)
            End If
        End If

        ' The names are copied into an array before any renaming. FixControlName looks each
        ' control up by the name queued here, and renaming while walking Controls would mix old
        ' and new names. Slot 0 stays empty because j counts from 1. The array holds at most 754
        ' names.
        ReDim astrControls(754)
        Dim j As Integer
        For Each ctl In frm.Controls
            If ctl.ControlType <> AcControlType.acLabel Then
                j = j + 1
                astrControls(j) = ctl.Name
            End If
        Next

        ' Labels are queued after every other control. An attached label is then handled after its
        ' parent control already has its new name, and FixControlName builds the label name from
        ' that new name.
        For Each ctl In frm.Controls
            If ctl.ControlType = AcControlType.acLabel Then
                j = j + 1
                astrControls(j) = ctl.Name
            End If
        Next

        ' Cuts the array down to the names found. With no controls, j is 0, UBound is 0 and the
        ' loop below does not run.
        ReDim Preserve astrControls(j)

        ' The loop starts at index 1, matching how j filled the array.
        For i = 1 To UBound(astrControls)
            FixControlName(astrControls(i), AcObjectType.acForm, FormName)
        Next

        frmAddIn.TopMost = True
        ' acSaveYes stores the new names and any Tag values written during the run.
        appAcc.DoCmd.Close(Access.AcObjectType.acForm, FormName, AcCloseSave.acSaveYes)

        ctl = Nothing
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Same steps as FixAllFormControls, for a report: close an open instance, open it in design
    ''' view, queue the non-label names and then the label names, rename each, then save and close.
    ''' The Report_ module supplies the procedure list, and subreport controls use slot 17 instead
    ''' of 16 in FixControlName.
    ''' </summary>
    Private Sub FixAllReportControls(ByVal ReportName As String)

        Dim i As Integer
        Dim astrControls() As String
        Dim ctl As Access.Control

        ' The counter restarts for each report.
        intCtlSeqNum = 0
        If Optionen.fIgnoreDFP = True Then
            strDataFieldPraefix = Split(Optionen.strDFP, ";")
        End If

        'Prüfen ob Bericht offen ist. Wenn ja, dann Bericht schließen.
        If Convert.ToInt32(appAcc.SysCmd(Access.AcSysCmdAction.acSysCmdGetObjectState, AcObjectType.acReport, ReportName)) <> 0 Then
            appAcc.DoCmd.Close(Access.AcObjectType.acReport, ReportName, Access.AcCloseSave.acSavePrompt)
        End If

        'Open Report in Design View
        appAcc.DoCmd.OpenReport(ReportName, Access.AcView.acViewDesign, WindowMode:=AcWindowMode.acWindowNormal)

        'Kleinste Ebene: Öffnen eines Objekts
        Dim rpt As Access.Report
        rpt = appAcc.Reports(ReportName)

        ' Same procedure-list step as for forms. It has to run before the first rename so that the
        ' list holds the old names.
        If Optionen.fNoEventProc = True Or _
            Optionen.fChangeProcStartLine = True Then
            If appAcc.Reports(ReportName).HasModule Then
                ListAllProcedures("Report_" & ReportName)
            Else
                ReDim aProcedures(0)
            End If
        End If

        ReDim astrControls(754)
        Dim j As Integer
        For Each ctl In rpt.Controls
            If ctl.ControlType <> AcControlType.acLabel Then
                j = j + 1
                astrControls(j) = ctl.Name
            End If
        Next

        ' Labels go last here as well, so attached labels see their parent's new name.
        For Each ctl In rpt.Controls
            If ctl.ControlType = AcControlType.acLabel Then
                j = j + 1
                astrControls(j) = ctl.Name
            End If
        Next

        ReDim Preserve astrControls(j)

        For i = 1 To UBound(astrControls)
            FixControlName(astrControls(i), AcObjectType.acReport, ReportName)
        Next

        frmAddIn.TopMost = True
        appAcc.DoCmd.Close(AcObjectType.acReport, ReportName, AcCloseSave.acSaveYes)

        ctl = Nothing
        rpt = Nothing

    End Sub

    ''' <summary>
    ''' Renames one control, found by its queued old name strCtlName. The new name is the type
    ''' prefix plus a rest chosen per type: the cleaned control source, the caption of the first
    ''' child control (an attached label), the control's own caption, its cleaned old name, or a
    ''' fixed word plus intCtlSeqNum. A control whose name already starts with its prefix keeps that
    ''' name. Only after a rename succeeds are the old and new names passed to the enabled code and
    ''' query updates.
    ''' </summary>
    Private Sub FixControlName(ByVal strCtlName As String, _
                                   ByVal ObjectType As Access.AcObjectType, _
                                   ByVal strObjektName As String)

        Dim strCtlPraeNamNeu As String
        Dim ctl As Access.Control
        Dim objObjekt As Object
        Dim strMeldung As String
        Dim strTitel As String

        Select Case ObjectType
            Case AcObjectType.acForm
                objObjekt = appAcc.Forms(strObjektName)
                ' The control is looked up by its queued old name. objObjekt supplies the owner's
                ' name for the label check.
                ctl = appAcc.Forms(strObjektName).Controls(strCtlName)
            Case AcObjectType.acReport
                objObjekt = appAcc.Reports(strObjektName)
                ctl = appAcc.Reports(strObjektName).Controls(strCtlName)
            Case Else
                Throw New ArgumentException("ObjectType " & ObjectType.ToString & "nicht implementiert.")
        End Select

        ' This exit comes before the Tag step, so a control skipped here keeps its Tag unchanged
        ' as well.
        If Optionen.fNoEventProc = True Then
            If ControlHasProcedure(ctl.Name) = True Then
                'Wenn es für das Objekt bereits ein Eventprozedur gibt, dann Funktion abbrechen
                Exit Sub
            End If
        End If

        If Optionen.fSaveOldName = True Then
            ' The Tag step runs before the prefix check. A control that already has its prefix
            ' therefore still gets its current name written into an empty Tag, or into any Tag
            ' when fOverrideTag is set.
            If Len(ctl.Tag + "") = 0 Or Optionen.fOverrideTag = True Then
                'OldName in Tag eintragen
                ctl.Tag = ctl.Name
            End If
        End If

        Select Case ctl.ControlType

            Case AcControlType.acTextBox
                If ctl.Name.StartsWith(strCtlPraefix(1)) = False Then
                    ' Example with prefix p, fIgnoreDFP set and "fld" among the data-field
                    ' prefixes: the source "fldKunden Nr" loses "fld", NameAnpassen turns the rest
                    ' into "KundenNr", and the new name is "pKundenNr". An expression source such
                    ' as "=[Preis]*2" keeps only "Preis2".
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(1) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(1) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(1) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acLabel
                If ctl.Name.StartsWith(strCtlPraefix(2)) = False Then
                    ' An attached label's Parent is the control it belongs to, while a free
                    ' label's Parent is the form or report itself. An attached label reuses its
                    ' parent's already changed name without its lowercase prefix: a parent named
                    ' "txtKunde" gives the label the label prefix plus "Kunde".
                    If ctl.Parent.Name <> objObjekt.Name Then
                        strCtlPraeNamNeu = strCtlPraefix(2) & OhnePraefix(ctl.Parent.Name.ToString())
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf Len(Trim(ctl.Caption.ToString())) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(2) & NameAnpassen(ctl.Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(2) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acOptionGroup
                If ctl.Name.StartsWith(strCtlPraefix(3)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(3) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(3) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(3) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acOptionButton
                If ctl.Name.StartsWith(strCtlPraefix(4)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(4) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(4) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(4) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acCheckBox
                If ctl.Name.StartsWith(strCtlPraefix(5)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(5) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(5) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(5) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acToggleButton
                If ctl.Name.StartsWith(strCtlPraefix(6)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(6) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf Len(Trim(ctl.Caption.ToString())) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(6) & NameAnpassen(ctl.Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(6) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acComboBox
                If ctl.Name.StartsWith(strCtlPraefix(7)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(7) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(7) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(7) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acListBox
                If ctl.Name.StartsWith(strCtlPraefix(8)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(8) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(8) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(8) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acCommandButton
                If ctl.Name.StartsWith(strCtlPraefix(9)) = False Then
                    If Len(Trim(ctl.Caption.ToString())) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(9) & NameAnpassen(ctl.Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(9) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acImage
                If ctl.Name.StartsWith(strCtlPraefix(10)) = False Then
                    ' With fNumberControls, the name is a fixed word plus the shared counter, so
                    ' the numbers keep rising across all numbered types of one object. An image
                    ' and then a line become the image prefix plus "Bild1" and the line prefix
                    ' plus "Linie2".
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(10) & "Bild" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(10) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acObjectFrame
                If ctl.Name.StartsWith(strCtlPraefix(11)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(11) & "Objektfeld" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(11) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acBoundObjectFrame
                If ctl.Name.StartsWith(strCtlPraefix(12)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(12) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(12) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(12) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acPageBreak
                If ctl.Name.StartsWith(strCtlPraefix(13)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(13) & "SeitenUmbr" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(13) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acTabCtl
                If ctl.Name.StartsWith(strCtlPraefix(14)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(14) & "Register" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(14) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acPage
                If ctl.Name.StartsWith(strCtlPraefix(15)) = False Then
                    If Len(Trim(ctl.Caption.ToString())) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(15) & NameAnpassen(ctl.Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(15) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            ' Subform controls use slot 16 on forms and slot 17 on reports, and are named after
            ' the object they show.
            Case AcControlType.acSubform
                Select Case ObjectType
                    Case AcObjectType.acForm
                        If ctl.Name.StartsWith(strCtlPraefix(16)) = False Then
                            If Len(ctl.SourceObject) > 0 Then
                                strCtlPraeNamNeu = strCtlPraefix(16) & NameAnpassen(ctl.SourceObject.ToString(), False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            ElseIf ctl.Controls.Count > 0 Then
                                strCtlPraeNamNeu = strCtlPraefix(16) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            Else
                                strCtlPraeNamNeu = strCtlPraefix(16) & NameAnpassen(ctl.Name, False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            End If
                        End If
                    Case AcObjectType.acReport
                        If ctl.Name.StartsWith(strCtlPraefix(17)) = False Then
                            If Len(ctl.SourceObject) > 0 Then
                                strCtlPraeNamNeu = strCtlPraefix(17) & NameAnpassen(ctl.SourceObject.ToString(), False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            ElseIf ctl.Controls.Count > 0 Then
                                strCtlPraeNamNeu = strCtlPraefix(17) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            Else
                                strCtlPraeNamNeu = strCtlPraefix(17) & NameAnpassen(ctl.Name, False)
                                RenameControl(ctl, strCtlPraeNamNeu)
                            End If
                        End If
                    Case Else
                        Throw New ArgumentException("ObjectType " & ObjectType.ToString & "nicht implementiert.")
                End Select

            Case AcControlType.acLine
                If ctl.Name.StartsWith(strCtlPraefix(18)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(18) & "Linie" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(18) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acRectangle
                If ctl.Name.StartsWith(strCtlPraefix(19)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(19) & "Rechteck" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(19) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acCustomControl
                If ctl.Name.StartsWith(strCtlPraefix(20)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(20) & "ActiveX" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(20) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            ' These control types map to slots 21 to 25 of the prefix table loaded in
            ' LoadKonvention.
            Case AcControlType.acAttachment
                If ctl.Name.StartsWith(strCtlPraefix(21)) = False Then
                    If Len(ctl.ControlSource) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(21) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(21) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(21) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acEmptyCell
                If ctl.Name.StartsWith(strCtlPraefix(22)) = False Then
                    If Optionen.fNumberControls = True Then
                        intCtlSeqNum = intCtlSeqNum + 1
                        strCtlPraeNamNeu = strCtlPraefix(22) & "LeereZelle" & intCtlSeqNum
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(22) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acWebBrowser
                If ctl.Name.StartsWith(strCtlPraefix(23)) = False Then
                    ' A source that starts with "=" is an expression and is not used for the name.
                    ' Such a control falls back to the child caption or its own name.
                    If Len(ctl.ControlSource) > 0 And Left(ctl.ControlSource.ToString(), 1) <> "=" Then
                        strCtlPraeNamNeu = strCtlPraefix(23) & NameAnpassen(ctl.ControlSource.ToString(), Optionen.fIgnoreDFP)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    ElseIf ctl.Controls.Count > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(23) & NameAnpassen(ctl.Controls(0).Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(23) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            Case AcControlType.acNavigationControl
                If ctl.Name.StartsWith(strCtlPraefix(24)) = False Then
                    ' A navigation control always gets the fixed word "Navigation" after the
                    ' prefix. A second one on the same object clashes, and RenameControl then adds
                    ' a number.
                    strCtlPraeNamNeu = strCtlPraefix(24) & NameAnpassen("Navigation", False)
                    RenameControl(ctl, strCtlPraeNamNeu)
                End If

            Case AcControlType.acNavigationButton
                If ctl.Name.StartsWith(strCtlPraefix(25)) = False Then
                    If Len(Trim(ctl.Caption.ToString())) > 0 Then
                        strCtlPraeNamNeu = strCtlPraefix(25) & NameAnpassen(ctl.Caption.ToString(), False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    Else
                        strCtlPraeNamNeu = strCtlPraefix(25) & NameAnpassen(ctl.Name, False)
                        RenameControl(ctl, strCtlPraeNamNeu)
                    End If
                End If

            ' Unknown types are reported and left as they are. strCtlPraeNamNeu stays Nothing, so
            ' the code and query updates below are skipped.
            Case Else
                strTitel = "Steuerelementtyp unbekannt"
                strMeldung = "Das Steuerelement mit dem Namen" & vbNewLine & _
                             "'" & ctl.Name & "' kann nicht umbenannt werden." & vbNewLine & vbNewLine & _
                             "Der Steuerelementtyp ist unbekannt."
                MsgBox(strMeldung, vbExclamation, strTitel)

        End Select

        ' Nothing and the empty string compare as equal here. The name is empty when the control
        ' already had its prefix, when its type was unknown, or when RenameControl failed and
        ' cleared it, so only real renames reach the updates.
        If strCtlPraeNamNeu = vbNullString Then
            GoTo Aufraeumen
        End If

        ' strCtlName is the old name from the queue, which is also the form in which the procedure
        ' list holds the names.
        If Optionen.fChangeProcStartLine = True Then
            ChangeAllCodeInModul(strCtlName, strCtlPraeNamNeu, ObjectType, strObjektName)
        End If

        If Optionen.fChangeCodeProjekt = True Then
            ChangeAllCodeInProjekt(strCtlName, strCtlPraeNamNeu, ObjectType, strObjektName)
        End If

        If Optionen.fChangeQueryString = True Then
            ChangeQueryString(strCtlName, strCtlPraeNamNeu, ObjectType, strObjektName)
        End If

Aufraeumen:
        objObjekt = Nothing
        ctl = Nothing

    End Sub

    ''' <summary>
    ''' Turns free text into the rest of a control name. If fIgnoreDFP is passed as True, the first
    ''' entry of strDataFieldPraefix that begins the text (ignoring case) is cut off, and only that
    ''' one entry. Each character is then kept, replaced or dropped by its code. Finally StrConv
    ''' capitalises each word and lowercases the other letters, and the spaces are removed. For
    ''' example, "straße nummer" becomes "strasse nummer", then "Strasse Nummer", then
    ''' "StrasseNummer", while "KundenID" becomes "Kundenid". Text with none of the kept characters
    ''' gives an empty result, so the name is the prefix alone.
    ''' </summary>
    Private Function NameAnpassen(ByVal strText As String, ByVal fIgnoreDFP As Boolean) As String

        Dim i As Integer
        Dim lngZeichenLänge As Integer
        Dim strTextNeu As String

        If fIgnoreDFP = True Then
            For i = LBound(strDataFieldPraefix) To UBound(strDataFieldPraefix)
                lngZeichenLänge = Len(strDataFieldPraefix(i))
                If strText.StartsWith(strDataFieldPraefix(i), StringComparison.OrdinalIgnoreCase) Then
                    strText = Mid(strText, lngZeichenLänge + 1)
                    Exit For
                End If
            Next
        End If

        ' Any character that no Case below matches, such as "-", "." or an accented letter other
        ' than the listed umlauts, is dropped.
        For i = 1 To Len(strText)
            Select Case Asc(Mid(strText, i, 1))
                Case 32
                    ' Leerzeichen übertragen
                    strTextNeu = strTextNeu & Mid(strText, i, 1)
                Case 48 To 57
                    ' Zahlen übertragen
                    strTextNeu = strTextNeu & Mid(strText, i, 1)
                Case 95
                    ' "_" übertragen (auch möglich wäre: Val("&H5F"))
                    strTextNeu = strTextNeu & Mid(strText, i, 1)
                Case 65 To 90
                    ' A-Z übertragen
                    strTextNeu = strTextNeu & Mid(strText, i, 1)
                Case 97 To 122
                    ' a-z übertragen
                    strTextNeu = strTextNeu & Mid(strText, i, 1)
                Case 196
                    ' Ä
                    strTextNeu = strTextNeu & "Ae"
                Case 214
                    ' Ö
                    strTextNeu = strTextNeu & "Oe"
                Case 220
                    ' Ü
                    strTextNeu = strTextNeu & "Ue"
                Case 223
                    ' ß
                    strTextNeu = strTextNeu & "ss"
                Case 228
                    ' ä
                    strTextNeu = strTextNeu & "ae"
                Case 246
                    ' ö
                    strTextNeu = strTextNeu & "oe"
                Case 252
                    ' ü
                    strTextNeu = strTextNeu & "ue"
            End Select
        Next i

        ' In UpperCamelCase umwandeln: Alle Wörter mit nachfolgendem Leerzeichen werden aufgetrennt, der erste Buchstabe jedes Wortes wird groß geschrieben.
        strTextNeu = StrConv(strTextNeu, VbStrConv.ProperCase)

        ' Alle Leerzeichen löschen
        NameAnpassen = Replace(strTextNeu, " ", vbNullString)

    End Function

    ''' <summary>
    ''' Names longer than 64 characters are cut to 64. On a name clash (error 2104) a counter is
    ''' appended and the assignment is retried until a free name is found. NameNeu hands the name
    ''' the control got back to the caller, which changes code and queries to it.
    ''' </summary>
    Private Sub RenameControl(ByVal ctl As Access.Control, ByRef NameNeu As String)

        ' A name clash is only detected when Access raises an error on the assignment, so the
        ' retry logic lives in the error handler.
        On Error GoTo err_Rename

        Dim lngVersuch As Integer
        Dim lngNamensLänge As Integer

        ' 64 characters is the Access limit for object names.
        If Len(NameNeu) > 64 Then
            NameNeu = Left$(NameNeu, 64)
        End If

        ctl.Name = NameNeu
        Exit Sub

err_Rename:
        ' Only error 2104 is retried. On any other error the control keeps its previous name, and
        ' NameNeu is emptied so that the caller changes no code or query.
        If Err.Number = 2104 Then
            ' Dann kam ein Wert für die eindeutige Namenserkennung dazu.
            lngVersuch = lngVersuch + 1
            ' Umbauen in neuen Namen:
            If lngVersuch = 1 Then
                If Len(NameNeu) >= 64 Then
                    NameNeu = Left$(NameNeu, 63) & lngVersuch
                Else
                    NameNeu = NameNeu & lngVersuch
                End If
                ' Erneute Versuche: Endstelle des Namens ermitteln, lngVersuch -1 hinzurechnen, um lngVersuch Zeichen nach links schneiden.
            Else
                ' Each further retry swaps the previous counter digits for the new counter instead
                ' of appending again. For example, "pName" clashes and becomes "pName1". On the
                ' next clash the length is 6-1+1=6, so one character is cut and "2" added, giving
                ' "pName2". Going from 9 to 10 lengthens the name by one; a 64-character name
                ' ending in 9 keeps 62 characters and gets "10".
                lngNamensLänge = Len(NameNeu) - Len(CStr(lngVersuch - 1)) + Len(CStr(lngVersuch))
                If lngNamensLänge > 64 Then
                    NameNeu = Left$(NameNeu, Len(NameNeu) - Len(CStr(lngVersuch - 1)) - 1) & lngVersuch
                Else
                    NameNeu = Left$(NameNeu, Len(NameNeu) - Len(CStr(lngVersuch - 1))) & lngVersuch
                End If
            End If
            ' Resume repeats the assignment to ctl.Name with the new candidate. lngVersuch keeps
            ' its value because the Sub is not entered again.
            Resume
        End If
        NameNeu = vbNullString

    End Sub

    ''' <summary>
    ''' Returns the text from the first character whose code is below 97, which is the first
    ''' uppercase letter, digit, space or underscore, so a lowercase prefix is dropped: "txtKunde"
    ''' gives "Kunde". A name made only of lowercase letters returns Nothing, and the label then
    ''' gets only its prefix.
    ''' </summary>
    Private Function OhnePraefix(ByVal strCtl As String) As String

        Dim i As Integer

        For i = 1 To Len(strCtl)
            If Asc(Mid(strCtl, i, 1)) < 97 Then Return Mid(strCtl, i)
        Next i

    End Function

    ''' <summary>
    ''' Lists the procedure names of the object's class module in order, starting after the
    ''' declaration section. Event procedures are named after their control, for example
    ''' "txtName_Click". ControlHasProcedure and ChangeAllCodeInModul match on that.
    ''' </summary>
    Private Sub ListAllProcedures(ByVal ModuleName As String)

        Dim i As Integer
        Dim lngZeilenAnz As Integer
        Dim lngDeklarZAnz As Integer
        Dim z As Integer
        Dim strProcAkt As String
        Dim Typ As vbext_ProcKind

        Dim mdl As CodeModule
        ' getProjectNumber picks the project of the open database. ModuleName is the class module
        ' name, "Form_" or "Report_" followed by the object name.
        mdl = appAcc.VBE.VBProjects.Item(getProjectNumber()).VBComponents.Item(ModuleName).CodeModule

        With mdl

            lngZeilenAnz = .CountOfLines
            lngDeklarZAnz = .CountOfDeclarationLines

            ' The first procedure after the declarations goes to index 0. ReDim Preserve to size 0
            ' also drops the entries left from a previous object.
            strProcAkt = .ProcOfLine(lngDeklarZAnz + 1, Typ)
            i = 0
            ReDim Preserve aProcedures(i)
            aProcedures(i) = strProcAkt

            For z = lngDeklarZAnz + 1 To lngZeilenAnz
                ' ProcOfLine returns the procedure that contains line z. Walking down the module,
                ' a new entry is added each time that name changes, so each procedure appears once
                ' while its lines stay together.
                If strProcAkt <> .ProcOfLine(z, Typ) Then
                    i = i + 1
                    strProcAkt = .ProcOfLine(z, Typ)
                    ReDim Preserve aProcedures(i)
                    aProcedures(i) = strProcAkt
                End If
            Next z

        End With

        mdl = Nothing

    End Sub

    ''' <summary>
    ''' Compares procedure names against the control name and "_" by prefix, so "Text10_Click" is
    ''' not taken for a procedure of "Text1". Nothing entries are skipped. If nothing matches, the
    ''' result is False.
    ''' </summary>
    Private Function ControlHasProcedure(ByVal ControlName As String) As Boolean

        Dim z As Integer

        For z = 0 To UBound(aProcedures)
            If aProcedures(z) IsNot Nothing AndAlso aProcedures(z).StartsWith(ControlName & "_") Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Updates the object's class module after one rename. By default only the header line of each
    ''' event procedure of the old control is rewritten, for example "Private Sub Text1_Click()"
    ''' becomes "Private Sub txtKunde_Click()". This keeps the event connected, because Access binds
    ''' event procedures by name. With fChangeCodeModul set, every standalone occurrence of the old
    ''' name in the module is replaced instead.
    ''' </summary>
    Private Sub ChangeAllCodeInModul(ByVal ControlNameAlt As String, _
                                         ByVal ControlNameNeu As String, _
                                         ByVal ObjectType As Access.AcObjectType, ByVal ObjektName As String)

        Dim strAlt As String
        Dim strNeu As String
        Dim mdl As CodeModule
        Dim z As Integer
        Dim lngLine As Integer

        Select Case ObjectType
            Case AcObjectType.acForm
                ' An object without a class module has nothing to change, and this exit also keeps
                ' the single Nothing entry of aProcedures from being read.
                If Not appAcc.Forms(ObjektName).HasModule Then Exit Sub
                mdl = appAcc.VBE.VBProjects.Item(getProjectNumber()).VBComponents.Item("Form_" & ObjektName).CodeModule
            Case AcObjectType.acReport
                If Not appAcc.Reports(ObjektName).HasModule Then Exit Sub
                mdl = appAcc.VBE.VBProjects.Item(getProjectNumber()).VBComponents.Item("Report_" & ObjektName).CodeModule
            Case Else
                Throw New ArgumentException("ObjectType " & ObjectType.ToString & "nicht implementiert.")
        End Select

        For z = 0 To UBound(aProcedures)
            ' aProcedures still holds the old names, so matching on ControlNameAlt works for every
            ' control in the run.
            If aProcedures(z).StartsWith(ControlNameAlt & "_") Then
                If Optionen.fChangeCodeModul = False Then
                    lngLine = mdl.ProcBodyLine(aProcedures(z), Microsoft.Vbe.Interop.vbext_ProcKind.vbext_pk_Proc)
                    strAlt = mdl.Lines(lngLine, 1)
                    ' Replace changes every occurrence of the old name in that one line and
                    ' matches case exactly.
                    strNeu = Replace(strAlt, ControlNameAlt, ControlNameNeu)
                    mdl.ReplaceLine(lngLine, strNeu)
                End If
            End If
        Next

        If Optionen.fChangeCodeModul = True Then
            ' Jetzt wird übers gesamte Code Modul gesucht und ersetzt
            FindAndReplace(mdl, ControlNameAlt, ControlNameNeu)
        End If

        mdl = Nothing

    End Sub

    ''' <summary>
    ''' Searches every component of the project, not only the object's own module, for the fully
    ''' qualified reference and replaces it. For example, "[Forms]![frmKunde]![Text1]" becomes
    ''' "[Forms]![frmKunde]![txtKunde]". Short references such as Me.Text1 are not changed here.
    ''' </summary>
    Private Sub ChangeAllCodeInProjekt(ByVal ControlNameAlt As String, _
                                           ByVal ControlNameNeu As String, _
                                           ByVal ObjectType As Access.AcObjectType, ByVal ObjektName As String)

        Dim vbc As VBComponent
        Dim mdl As CodeModule
        Dim ControlNameAlt_Kombi As String
        Dim ControlNameNeu_Kombi As String

        ControlNameAlt_Kombi = GibVerweisAufControl(ObjectType, ObjektName, ControlNameAlt)
        ControlNameNeu_Kombi = GibVerweisAufControl(ObjectType, ObjektName, ControlNameNeu)

        For Each vbc In appAcc.VBE.VBProjects.Item(getProjectNumber()).VBComponents
            mdl = vbc.CodeModule
            FindAndReplace(mdl, ControlNameAlt_Kombi, ControlNameNeu_Kombi)
        Next

        'aufräumen
        mdl = Nothing
        vbc = Nothing

    End Sub

    ''' <summary>
    ''' Find runs without case matching and without whole-word matching. Replace changes the name
    ''' only where it is not part of a longer name (no letter, digit or "_" before it, no letter
    ''' or digit after it), so "Text1" leaves "Text10" alone but changes "Text1_Click". After each
    ''' replacement the search continues one line lower, over the same range as the first search.
    ''' </summary>
    Private Sub FindAndReplace(ByRef mdl As CodeModule, _
                                   ByVal ControlNameAlt As String, _
                                   ByVal ControlNameNeu As String)

        Dim strAlt As String
        Dim strNeu As String
        Dim StartLine As Integer
        Dim StartCol As Integer
        Dim EndLine As Integer
        Dim EndCol As Integer
        Dim BisZeileNummer As Integer

        ' Find returns the position of the next match through its ByRef arguments. The Regex below
        ' matches case exactly, so a line that Find reports with other casing is left as it is.
        While mdl.Find(ControlNameAlt, StartLine, StartCol, EndLine, EndCol, False, False, False)
            ' BisZeileNummer is the last line rewritten. A match on that line or above it means
            ' the search has come back around, and the loop stops, so each line is rewritten at
            ' most once per call.
            If StartLine > BisZeileNummer Then
                strAlt = mdl.Lines(StartLine, System.Math.Abs(EndLine - StartLine) + 1)
                ' The evaluator returns the new name as plain text, so characters such as "$" in
                ' it are not read as substitution patterns. All matches on the line are replaced
                ' at once, which is why the search can move on to the next line.
                strNeu = System.Text.RegularExpressions.Regex.Replace(strAlt, "(?<!\w)" & System.Text.RegularExpressions.Regex.Escape(ControlNameAlt) & "(?![^\W_])", Function(m) ControlNameNeu)
                mdl.ReplaceLine(StartLine, strNeu)
                BisZeileNummer = StartLine
            Else
                Exit While
            End If
            StartLine = StartLine + 1
            StartCol = 0 : EndLine = 0 : EndCol = 0
        End While

    End Sub

    ''' <summary>
    ''' The VBE can hold several projects, so the project is found by comparing each project's file
    ''' path with the path of the current database. The index counts from 1, as VBProjects.Item
    ''' expects, and is 0 when no project matches.
    ''' </summary>
    Private Function getProjectNumber() As Integer

        Dim z As Integer

        For z = 1 To appAcc.CurrentProject.Application.VBE.VBProjects.Count
            If appAcc.CurrentDb.Name = appAcc.VBE.VBProjects.Item(z).FileName Then
                Return z
            End If
        Next

    End Function

    ''' <summary>
    ''' Rewrites the SQL of every saved query with a plain text Replace of the bracketed reference.
    ''' The closing bracket keeps "[Text1]" from matching "[Text10]". References written in another
    ''' form, for example without brackets, stay unchanged. The SQL is written back to every query,
    ''' even when nothing changed.
    ''' </summary>
    Private Sub ChangeQueryString(ByVal ControlNameAlt As String, _
                                      ByVal ControlNameNeu As String, _
                                      ByVal ObjectType As Access.AcObjectType, ByVal ObjektName As String)

        Dim dbs As DAO.Database
        Dim qdf As DAO.QueryDef
        Dim ControlNameAlt_Kombi As String
        Dim ControlNameNeu_Kombi As String
        Dim strSqlString As String

        ControlNameAlt_Kombi = GibVerweisAufControl(ObjectType, ObjektName, ControlNameAlt)
        ControlNameNeu_Kombi = GibVerweisAufControl(ObjectType, ObjektName, ControlNameNeu)
        dbs = appAcc.CurrentDb

        For Each qdf In dbs.QueryDefs
            strSqlString = qdf.SQL
            strSqlString = Replace(strSqlString, ControlNameAlt_Kombi, ControlNameNeu_Kombi)
            qdf.SQL = strSqlString
        Next

        'aufräumen
        qdf = Nothing
        dbs = Nothing

    End Sub

    ''' <summary>
    ''' Builds the bracketed reference used by the project and query updates. Form "frmKunde" and
    ''' control "Text1" give "[Forms]![frmKunde]![Text1]", and a report gives the same form with
    ''' "[Reports]".
    ''' </summary>
    Private Function GibVerweisAufControl(ByVal ObjectType As Access.AcObjectType, _
                                         ByVal ObjektName As String, _
                                         ByVal ControlName As String) As String

        Select Case ObjectType
            Case AcObjectType.acForm
                GibVerweisAufControl = "[Forms]![" & ObjektName & "]![" & ControlName & "]"
            Case AcObjectType.acReport
                GibVerweisAufControl = "[Reports]![" & ObjektName & "]![" & ControlName & "]"
            Case Else
                Throw New ArgumentException("ObjectType " & ObjectType.ToString & "nicht implementiert.")
        End Select

    End Function

End Module
