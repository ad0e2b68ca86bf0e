' Stand-in for the Access program itself: "msaccess.exe [database] [/COMPACT]". It compacts a
' file, or opens the database, loads the add-ins that lie beside it and shows their ribbon
' buttons in one small window (see README.md).
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Core

''' <summary>
''' With /COMPACT the file is only parsed as XML and saved again without indentation, where Access
''' compacts and repairs the database. Without it, add-ins are connected while the form is built and
''' disconnected when it closes.
''' </summary>
Public Module Host
    <STAThread>
    Public Function Main(ByVal args As String()) As Integer
        Dim istCompact = Function(a As String) a.Equals("/COMPACT", StringComparison.OrdinalIgnoreCase)
        Dim db = args.FirstOrDefault(Function(a) Not istCompact(a))
        If args.Any(istCompact) Then
            If db Is Nothing OrElse Not File.Exists(db) Then
                Console.Error.WriteLine("Die Datenbank '" & db & "' wurde nicht gefunden.")
                Return 1
            End If
            XDocument.Load(db).Save(db, SaveOptions.DisableFormatting)
            Return 0
        End If

        Dim app As New Microsoft.Office.Interop.Access.Application
        If db IsNot Nothing Then app.OpenCurrentDatabase(db)
        app.COMAddIns.Laden(AppDomain.CurrentDomain.BaseDirectory, app)
        Application.EnableVisualStyles()
        Application.Run(New RibbonFenster(app))
        Return 0
    End Function
End Module

''' <summary>Das Fenster des Hosts: je Ribbon-Gruppe der geladenen Add-Ins ein Rahmen mit ihren Buttons.</summary>
Public Class RibbonFenster
    Inherits Form
    Implements IRibbonUI

    Private ReadOnly _app As Microsoft.Office.Interop.Access.Application
    Public ReadOnly Leiste As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
    Private ReadOnly _tipps As New ToolTip

    Public Sub New(ByVal app As Microsoft.Office.Interop.Access.Application)
        _app = app
        Text = "Microsoft Access - " & If(app.CurrentProject.FullName = "", "(keine Datenbank)", Path.GetFileName(app.CurrentProject.FullName))
        Size = New Size(900, 220)
        Controls.Add(Leiste)
        For Each a In app.COMAddIns
            AddHandler a.Geaendert, Sub() Aufbauen()
            a.Connect = True
        Next
        Aufbauen()
    End Sub

    Private Sub RibbonInvalidate() Implements IRibbonUI.Invalidate
        Aufbauen()
    End Sub

    ''' <summary>Baut alle Buttons aus einem frischen GetCustomUI jedes verbundenen Add-Ins.</summary>
    Private Sub Aufbauen()
        Leiste.Controls.Clear()
        For Each a In _app.COMAddIns
            Dim ribbon = TryCast(a.Instanz, IRibbonExtensibility)
            If ribbon Is Nothing Then Continue For
            Dim xml = XDocument.Parse(ribbon.GetCustomUI("Microsoft.Access.Database"))
            Dim onLoad = CStr(xml.Root.Attribute("onLoad"))
            ' onLoad and GetCustomUI run again on every rebuild, that is on each Invalidate and
            ' each connect or disconnect, where Office calls onLoad once when the ribbon loads.
            If onLoad IsNot Nothing Then Aufrufen(a.Instanz, onLoad, Me)
            For Each gruppe In xml.Descendants().Where(Function(x) x.Name.LocalName = "group")
                Dim rahmen As New GroupBox With {.Text = CStr(gruppe.Attribute("label")), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Name = CStr(gruppe.Attribute("id"))}
                Dim innen As New FlowLayoutPanel With {.Location = New Point(3, 16), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False}
                rahmen.Controls.Add(innen)
                For Each knopf In gruppe.Descendants().Where(Function(x) x.Name.LocalName = "button")
                    innen.Controls.Add(NeuerButton(a.Instanz, knopf))
                Next
                Leiste.Controls.Add(rahmen)
            Next
        Next
    End Sub

    Private Function NeuerButton(ByVal instanz As Object, ByVal knopf As XElement) As Button
        Dim id = CStr(knopf.Attribute("id"))
        Dim imLauncher = knopf.Parent.Name.LocalName = "dialogBoxLauncher"
        Dim b As New Button With {.Name = id, .Text = If(imLauncher, "↘", If(CStr(knopf.Attribute("label")), id)), .AutoSize = True}
        If CStr(knopf.Attribute("size")) = "large" Then b.MinimumSize = New Size(90, 60)
        _tipps.SetToolTip(b, CStr(knopf.Attribute("screentip")))
        Dim aktion = CStr(knopf.Attribute("onAction"))
        Dim tag = CStr(knopf.Attribute("tag"))
        AddHandler b.Click, Sub() Aufrufen(instanz, aktion, New RibbonControl(id, tag))
        Return b
    End Function

    Private Sub Aufrufen(ByVal instanz As Object, ByVal methode As String, ByVal argument As Object)
        Try
            instanz.GetType().GetMethod(methode).Invoke(instanz, {argument})
        Catch ex As TargetInvocationException
            MessageBox.Show(ex.InnerException.ToString(), "Microsoft Access")
        End Try
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        Dim leer As System.Array = New Object() {}
        For Each a In _app.COMAddIns.Where(Function(x) x.Instanz IsNot Nothing)
            a.Instanz.OnBeginShutdown(leer)
            a.Instanz.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, leer)
        Next
        MyBase.OnFormClosed(e)
    End Sub
End Class

''' <summary>Stand-in for the Windows Script Host's WScript.Shell: Run starts a program and waits for it.</summary>
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell
    ''' <summary>
    ''' WindowStyle is ignored here, unlike WScript.Shell, which uses it to set how the new window
    ''' appears. On Unix an .exe is started through mono.
    ''' </summary>
    Public Function Run(ByVal Command As String, Optional ByVal WindowStyle As Object = Nothing, Optional ByVal WaitOnReturn As Object = False) As Integer
        Dim programm As String, rest As String
        If Command.StartsWith("""") Then
            Dim ende = Command.IndexOf(""""c, 1)
            programm = Command.Substring(1, ende - 1) : rest = Command.Substring(ende + 1).Trim()
        Else
            Dim leer = (Command & " ").IndexOf(" "c)
            programm = Command.Substring(0, leer) : rest = Command.Substring(leer).Trim()
        End If
        Dim info As New ProcessStartInfo(programm, rest) With {.UseShellExecute = False}
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso programm.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
            info = New ProcessStartInfo("mono", """" & programm & """ " & rest) With {.UseShellExecute = False}
        End If
        Using p = Process.Start(info)
            If Not CBool(WaitOnReturn) Then Return 0
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function
End Class
