' Connects to the Office host as a COM add-in and serves its custom ribbon. OnConnection stores
' the host application object in appAcc. IsDataBaseLoaded and showAddIn read appAcc, so they
' depend on that assignment. GetCustomUI supplies the ribbon XML. The ribbon's button callbacks
' either open one of the add-in's forms as a modal dialog or ask the host to run the procedure
' named in the control's tag.
Imports System.Windows.Forms
Imports Extensibility
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core

''' <summary>
''' The Guid and ProgId attributes give the COM identity under which the host registers and creates
''' this class.
''' </summary>
<Guid("422EC2E2-F974-4BC0-B17E-D8C89EE87E54"), _
ProgId("Team_Braritor_Tools.Connect")>
Public Class Connect
    Implements Extensibility.IDTExtensibility2
    Implements Microsoft.Office.Core.IRibbonExtensibility

    Private addInInstance As Object

    Public gobjRibbon As Microsoft.Office.Core.IRibbonUI

    '########################################################################    
    '--- Implements IDTExtensibility2
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
        Dispose()
    End Sub 'OnBeginShutdown

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub 'OnAddInsUpdate

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub 'OnStartupComplete

    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
    End Sub 'OnDisconnection

    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        ' appAcc is shared state for the later ribbon callbacks, which would fail if it were never
        ' set here.
        appAcc = application
        addInInstance = addInInst
    End Sub 'OnConnection


    '########################################################################    
    '--- Implements IRibbonExtensibility
    'Get the XML that defines the ribbon
    Public Function GetCustomUI(ByVal RibbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        ' RibbonID is ignored, so every ribbon the host asks about gets the same XML.
        Return RibbonXml.getRibbonXml()
    End Function  'GetCustomUI

    Public Sub OnRibbonLoad(ByVal ribbon As Microsoft.Office.Core.IRibbonUI)
        ' Keeps the ribbon interface passed in when the ribbon loads.
        gobjRibbon = ribbon
    End Sub

    '########################################################################    
    '--- public
    Public Sub showForm(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As System.Windows.Forms.Form

        ' Only the rebuild and fix-names buttons require an open database. Unknown Ids show a
        ' message and leave before frm is used.
        Select Case control.Id
            Case "btnRebuildDatabase"
                If (Not IsDataBaseLoaded()) Then Exit Sub
                frm = New frmRebuildDatabase()
            Case "btnFixControlNames"
                If (Not IsDataBaseLoaded()) Then Exit Sub
                frm = New frmFixControlNames()
            Case "btnAnleitung"
                frm = New frmAnleitung()
            Case "grpWeitereTools_dlB"
                frm = New frmKonfiguration()
            Case "btnHistorie"
                frm = New frmHistory()
            Case "btnAbout"
                frm = New frmAbout()
            Case Else
                MsgBox("Der Button >>" & control.Id & "<< wurde angeklickt.")
                Exit Sub
        End Select

        ' ShowDialog blocks until the user closes the form, so Dispose runs only afterwards.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Public Sub showAddIn(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Try
            If (Not IsDataBaseLoaded()) Then Exit Sub

            ' The control's Tag names the procedure the host runs. Any exception, including one
            ' raised by that procedure, is reported in a message box.
            appAcc.Run(control.Tag)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '########################################################################    
    '--- protected
    '--------------------------------------------------------------------------
    Protected Sub Dispose()
        'Add-in cleanup code goes here.
        GC.Collect()
        ' Waiting after Collect lets the finalizers of released objects finish before shutdown
        ' continues.
        GC.WaitForPendingFinalizers()
    End Sub

    '########################################################################    
    '--- private
    '--------------------------------------------------------------------------
    Private Function IsDataBaseLoaded() As Boolean
        ' An empty project path counts as no open database. The user is told, and the caller
        ' stops.
        If (appAcc.CurrentProject.FullName.Length > 0) Then Return True

        MsgBox("Bitte öffnen Sie zuerst eine Datenbank.", MsgBoxStyle.Information)
        Return False
    End Function

End Class
