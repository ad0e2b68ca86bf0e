' Stand-in for Access's Application object (Microsoft.Office.Interop.Access) on the stand-in's
' database file: only the members the add-in calls (see README.md).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Access
    Public Enum AcObjectType
        acDefault = -1
        acTable = 0
        acQuery = 1
        acForm = 2
        acReport = 3
        acMacro = 4
        acModule = 5
        acDataAccessPage = 6
    End Enum

    Public Enum AcSysCmdAction
        acSysCmdAccessDir = 9
        acSysCmdGetObjectState = 10
    End Enum

    Public Enum AcCloseSave
        acSavePrompt = 0
        acSaveYes = 1
        acSaveNo = 2
    End Enum

    Public Enum AcFormView
        acNormal = 0
        acDesign = 1
        acPreview = 2
    End Enum

    Public Enum AcFormOpenDataMode
        acFormPropertySettings = -1
        acFormAdd = 0
        acFormEdit = 1
        acFormReadOnly = 2
    End Enum

    Public Enum AcWindowMode
        acWindowNormal = 0
        acHidden = 1
        acIcon = 2
        acDialog = 3
    End Enum

    Public Enum AcView
        acViewNormal = 0
        acViewDesign = 1
        acViewPreview = 2
    End Enum

    Public Enum AcCommand
        acCmdCompileAndSaveAllModules = 126
    End Enum

    Public Enum AcControlType
        acLabel = 100
        acRectangle = 101
        acLine = 102
        acImage = 103
        acCommandButton = 104
        acOptionButton = 105
        acCheckBox = 106
        acOptionGroup = 107
        acBoundObjectFrame = 108
        acTextBox = 109
        acListBox = 110
        acComboBox = 111
        acSubform = 112
        acObjectFrame = 114
        acPageBreak = 118
        acCustomControl = 119
        acToggleButton = 122
        acTabCtl = 123
        acPage = 124
        acAttachment = 126
        acEmptyCell = 127
        acWebBrowser = 128
        acNavigationControl = 129
        acNavigationButton = 130
    End Enum

    Public Class AccessObject
        Public ReadOnly Property Name As String
        Public ReadOnly Property IsLoaded As Boolean
        Friend Sub New(ByVal name As String, ByVal geladen As Boolean)
            Me.Name = name : IsLoaded = geladen
        End Sub
    End Class

    Public Class CurrentProject
        Private ReadOnly _app As Application
        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub

        Public ReadOnly Property FullName As String
            Get
                Return If(_app.Dat Is Nothing, "", _app.Dat.Pfad)
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property

        Public ReadOnly Property AllForms As List(Of AccessObject)
            Get
                Return _app.Alle(AcObjectType.acForm)
            End Get
        End Property
        Public ReadOnly Property AllReports As List(Of AccessObject)
            Get
                Return _app.Alle(AcObjectType.acReport)
            End Get
        End Property
        Public ReadOnly Property AllMacros As List(Of AccessObject)
            Get
                Return _app.Alle(AcObjectType.acMacro)
            End Get
        End Property
        Public ReadOnly Property AllModules As List(Of AccessObject)
            Get
                Return _app.Alle(AcObjectType.acModule)
            End Get
        End Property
    End Class

    Public Class CurrentData
        Private ReadOnly _app As Application
        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub
        Public ReadOnly Property AllQueries As List(Of AccessObject)
            Get
                Return _app.Alle(AcObjectType.acQuery)
            End Get
        End Property
    End Class

    ''' <summary>Eine Auflistung von Access, nach Index oder Name.</summary>
    Public Class Sammlung(Of T As Class)
        Implements IEnumerable
        Private ReadOnly _liste As List(Of T)
        Private ReadOnly _name As Func(Of T, String)
        Private ReadOnly _basis As Integer

        Friend Sub New(ByVal liste As List(Of T), ByVal name As Func(Of T, String), Optional ByVal basis As Integer = 0)
            _liste = liste : _name = name : _basis = basis
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As T
            Get
                If TypeOf index Is String Then
                    Dim x = _liste.FirstOrDefault(Function(e) String.Equals(_name(e), CStr(index), StringComparison.OrdinalIgnoreCase))
                    If x Is Nothing Then Throw New COMException("'" & CStr(index) & "' ist nicht vorhanden.", &H800A09B6)
                    Return x
                End If
                Return _liste(CInt(index) - _basis)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _liste.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _liste.GetEnumerator()
        End Function
    End Class

    ''' <summary>Die geöffneten Formulare oder Berichte.</summary>
    Public Class OffeneObjekte(Of T As EntwurfObjekt)
        Inherits Sammlung(Of T)
        Friend Sub New(ByVal liste As List(Of T))
            MyBase.New(liste, Function(x) x.Name)
        End Sub
    End Class

    Public Class Reference
        Friend ReadOnly X As XElement
        Friend Sub New(ByVal x As XElement)
            Me.X = x
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return CStr(X.Attribute("Name"))
            End Get
        End Property
        Public ReadOnly Property Kind As Integer
            Get
                Return CInt(If(CStr(X.Attribute("Kind")), "0"))
            End Get
        End Property
        Public ReadOnly Property Guid As String
            Get
                Return If(CStr(X.Attribute("Guid")), "")
            End Get
        End Property
        Public ReadOnly Property FullPath As String
            Get
                Return If(CStr(X.Attribute("FullPath")), "")
            End Get
        End Property
        Public ReadOnly Property BuiltIn As Boolean
            Get
                Return CStr(X.Attribute("BuiltIn")) = "True"
            End Get
        End Property
    End Class

    Public Class References
        Implements IEnumerable
        Private ReadOnly _dat As Datei
        Friend Sub New(ByVal dat As Datei)
            _dat = dat
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _dat.Objekte("Reference").Select(Function(x) New Reference(x)).ToList().GetEnumerator()
        End Function

        Public Sub Remove(ByVal Reference As Reference)
            Reference.X.Remove()
            _dat.Speichern()
        End Sub

        ''' <summary>
        ''' Major and Minor are ignored, and the GUID is stored as the name without looking up any
        ''' type library. So an unregistered GUID gives a reference here, while Access raises an
        ''' error.
        ''' </summary>
        Public Function AddFromGuid(ByVal Guid As String, ByVal Major As Integer, ByVal Minor As Integer) As Reference
            Return Hinzu(New XElement("Reference", New XAttribute("Name", Guid), New XAttribute("Kind", "0"), New XAttribute("Guid", Guid), New XAttribute("BuiltIn", "False")))
        End Function

        ''' <summary>
        ''' The file is not opened or checked, so a path to a missing file still gives a reference
        ''' here, while Access raises an error.
        ''' </summary>
        Public Function AddFromFile(ByVal FileName As String) As Reference
            Return Hinzu(New XElement("Reference", New XAttribute("Name", Path.GetFileNameWithoutExtension(FileName)), New XAttribute("Kind", "1"), New XAttribute("FullPath", FileName), New XAttribute("BuiltIn", "False")))
        End Function

        Private Function Hinzu(ByVal x As XElement) As Reference
            _dat.Wurzel.Add(x)
            _dat.Speichern()
            Return New Reference(x)
        End Function
    End Class

    Public Class DoCmd
        Private ReadOnly _app As Application
        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub

        ''' <summary>
        ''' Only the form name is used. View, filter, where condition, data mode, window mode and
        ''' OpenArgs are all ignored, and the form is loaded from its design text whatever view is
        ''' asked for. Access, by contrast, opens the form in the requested view and mode.
        ''' </summary>
        Public Sub OpenForm(ByVal FormName As String, Optional ByVal View As AcFormView = AcFormView.acNormal, Optional ByVal FilterName As Object = Nothing,
                            Optional ByVal WhereCondition As Object = Nothing, Optional ByVal DataMode As AcFormOpenDataMode = AcFormOpenDataMode.acFormPropertySettings,
                            Optional ByVal WindowMode As AcWindowMode = AcWindowMode.acWindowNormal, Optional ByVal OpenArgs As Object = Nothing)
            If _app.OffeneForms.Any(Function(f) String.Equals(f.Name, FormName, StringComparison.OrdinalIgnoreCase)) Then Exit Sub
            _app.OffeneForms.Add(New Form(_app.Dat, FormName))
        End Sub

        Public Sub OpenReport(ByVal ReportName As String, Optional ByVal View As AcView = AcView.acViewNormal, Optional ByVal FilterName As Object = Nothing,
                              Optional ByVal WhereCondition As Object = Nothing, Optional ByVal WindowMode As AcWindowMode = AcWindowMode.acWindowNormal, Optional ByVal OpenArgs As Object = Nothing)
            If _app.OffeneReports.Any(Function(f) String.Equals(f.Name, ReportName, StringComparison.OrdinalIgnoreCase)) Then Exit Sub
            _app.OffeneReports.Add(New Report(_app.Dat, ReportName))
        End Sub

        ''' <summary>Schließt ein offenes Objekt; mit acSaveYes oder acSavePrompt bleibt sein Entwurf erhalten.</summary>
        Public Sub Close(Optional ByVal ObjectType As AcObjectType = AcObjectType.acDefault, Optional ByVal ObjectName As String = "", Optional ByVal Save As AcCloseSave = AcCloseSave.acSavePrompt)
            ' In Access, acDefault closes the active window. Here acDefault, like any type other
            ' than form or report, only removes the "type:name" entry for ObjectName from the set
            ' of other open objects.
            Dim liste As IList = Nothing
            If ObjectType = AcObjectType.acForm Then liste = _app.OffeneForms
            If ObjectType = AcObjectType.acReport Then liste = _app.OffeneReports
            If liste Is Nothing Then
                _app.AndereOffene.Remove(ObjectType & ":" & ObjectName.ToLowerInvariant())
                Exit Sub
            End If
            For Each o As EntwurfObjekt In liste
                If String.Equals(o.Name, ObjectName, StringComparison.OrdinalIgnoreCase) Then
                    If Save <> AcCloseSave.acSaveNo Then o.Speichern()
                    liste.Remove(o)
                    Exit Sub
                End If
            Next
        End Sub
    End Class

    Public Class Application
        Friend Dat As Datei
        Friend ReadOnly OffeneForms As New List(Of Form)
        Friend ReadOnly OffeneReports As New List(Of Report)
        ''' <summary>Andere offene Objekte (Tabellen, Abfragen, Makros, Module) als "Typ:name".</summary>
        Friend ReadOnly AndereOffene As New HashSet(Of String)
        Private ReadOnly _vbe As Microsoft.Vbe.Interop.VBE
        Public ReadOnly Property DoCmd As DoCmd
        Public ReadOnly Property DBEngine As New Dao.DBEngine
        Public ReadOnly Property COMAddIns As New Microsoft.Office.Core.COMAddIns

        Public Sub New()
            DoCmd = New DoCmd(Me)
            _vbe = New Microsoft.Vbe.Interop.VBE(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Exclusive is ignored, and the file is neither held open nor locked, so other code can
        ''' change it while it counts as the current database.
        ''' </summary>
        Public Sub OpenCurrentDatabase(ByVal filepath As String, Optional ByVal Exclusive As Boolean = False, Optional ByVal bstrPassword As String = "")
            If Dat IsNot Nothing Then Throw New COMException("Es ist bereits eine Datenbank geöffnet.", &H800A1C6E)
            Dim neu As New Datei(filepath)
            If bstrPassword <> "" AndAlso bstrPassword <> neu.Attribut("Password") Then Throw New COMException("Kein gültiges Kennwort.", -2146825257)
            Dat = neu
        End Sub

        Public Sub CloseCurrentDatabase()
            Dat = Nothing
            OffeneForms.Clear() : OffeneReports.Clear() : AndereOffene.Clear()
        End Sub

        ''' <summary>Beendet Access; der Stand-in läuft im Prozess des Aufrufers und schließt nur die Datenbank.</summary>
        Public Sub Quit()
            CloseCurrentDatabase()
        End Sub

        Private Function Offen() As Datei
            If Dat Is Nothing Then Throw New COMException("Es ist keine Datenbank geöffnet.", &H800A09E9)
            Return Dat
        End Function

        Public ReadOnly Property CurrentProject As CurrentProject
            Get
                Return New CurrentProject(Me)
            End Get
        End Property

        Public ReadOnly Property CurrentData As CurrentData
            Get
                Return New CurrentData(Me)
            End Get
        End Property

        Public Function CurrentDb() As Dao.Database
            Return New Dao.Database(Offen())
        End Function

        Friend Function Alle(ByVal typ As AcObjectType) As List(Of AccessObject)
            Return Offen().Objekte(Datei.ElementName(typ)).Select(Function(x) New AccessObject(CStr(x.Attribute("Name")), IstOffen(typ, CStr(x.Attribute("Name"))))).ToList()
        End Function

        Private Function IstOffen(ByVal typ As AcObjectType, ByVal name As String) As Boolean
            Select Case typ
                Case AcObjectType.acForm : Return OffeneForms.Any(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
                Case AcObjectType.acReport : Return OffeneReports.Any(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            End Select
            Return AndereOffene.Contains(typ & ":" & name.ToLowerInvariant())
        End Function

        Public ReadOnly Property Forms As OffeneObjekte(Of Form)
            Get
                Return New OffeneObjekte(Of Form)(OffeneForms)
            End Get
        End Property

        Public ReadOnly Property Reports As OffeneObjekte(Of Report)
            Get
                Return New OffeneObjekte(Of Report)(OffeneReports)
            End Get
        End Property

        Public Function SysCmd(ByVal Action As AcSysCmdAction, Optional ByVal Argument2 As Object = Nothing, Optional ByVal Argument3 As Object = Nothing) As Object
            Select Case Action
                Case AcSysCmdAction.acSysCmdAccessDir
                    ' This gives the folder of this stub's own assembly, not the folder Access is
                    ' installed in as in Access.
                    Return Path.GetDirectoryName(GetType(Application).Assembly.Location) & Path.DirectorySeparatorChar
                Case AcSysCmdAction.acSysCmdGetObjectState
                    ' This answers only 1 or 0, while Access returns a bit mask that can also mark
                    ' an object as changed or new.
                    Return If(IstOffen(CType(Argument2, AcObjectType), CStr(Argument3)), 1, 0)
            End Select
            ' Every other action gives Nothing here instead of being carried out as in Access.
            Return Nothing
        End Function

        ''' <summary>Schreibt ein Objekt in eine Textdatei; acDataAccessPage ohne Namen schreibt eine neue Datenbank mit den Tabellen.</summary>
        Public Sub SaveAsText(ByVal ObjectType As AcObjectType, ByVal ObjectName As String, ByVal FileName As String)
            If ObjectType = AcObjectType.acDataAccessPage AndAlso ObjectName = "" Then
                Offen().KopieSchreiben(FileName)
            Else
                File.WriteAllText(FileName, Offen().Text(Datei.ElementName(ObjectType), ObjectName), System.Text.Encoding.Default)
            End If
        End Sub

        ''' <summary>Liest ein Objekt aus einer Textdatei; ein Formular oder Bericht, der sich nicht lesen lässt, wird abgewiesen.</summary>
        Public Sub LoadFromText(ByVal ObjectType As AcObjectType, ByVal ObjectName As String, ByVal FileName As String)
            Dim text = File.ReadAllText(FileName, System.Text.Encoding.Default)
            Dim element = Datei.ElementName(ObjectType)
            If ObjectType = AcObjectType.acForm OrElse ObjectType = AcObjectType.acReport Then EntwurfText.Zerlegen(text)
            Offen().TextSetzen(element, ObjectName, text)
            If ObjectType <> AcObjectType.acQuery AndAlso ObjectType <> AcObjectType.acMacro Then Dat.Attribut("Compiled") = "False"
        End Sub

        Public Function GetOption(ByVal OptionName As String) As Object
            Return If(Offen().Wert("Option", OptionName), "")
        End Function

        Public Sub SetOption(ByVal OptionName As String, ByVal Setting As Object)
            Offen().WertSetzen("Option", OptionName, CStr(Setting))
        End Sub

        Public ReadOnly Property IsCompiled As Boolean
            Get
                Return Offen().Attribut("Compiled") <> "False"
            End Get
        End Property

        Public Sub RunCommand(ByVal Command As AcCommand)
            ' Every other command is ignored. Compiling only sets the flag: module code is never
            ' checked, so code Access would reject still counts as compiled.
            If Command = AcCommand.acCmdCompileAndSaveAllModules Then Offen().Attribut("Compiled") = "True"
        End Sub

        Public ReadOnly Property References As References
            Get
                Return New References(Offen())
            End Get
        End Property

        Public ReadOnly Property VBE As Microsoft.Vbe.Interop.VBE
            Get
                Return _vbe
            End Get
        End Property

        ''' <summary>
        ''' "Ordner\Bibliothek.Prozedur": öffnet die Bibliothek (mit einer der Endungen von Access) und führt
        ''' die öffentliche Prozedur aus; der Stand-in meldet das nur auf der Standardausgabe.
        ''' </summary>
        Public Function Run(ByVal Procedure As String, ParamArray Args() As Object) As Object
            Dim punkt = Procedure.LastIndexOf("."c)
            Dim proz = Procedure.Substring(punkt + 1)
            Dim basis = If(punkt > 0, Procedure.Substring(0, punkt), "")
            For Each endung In {"", ".accdb", ".mdb", ".accda", ".mda", ".accde", ".mde"}
                If basis = "" OrElse Not File.Exists(basis & endung) Then Continue For
                Dim bib As New Datei(basis & endung)
                Dim rx As New System.Text.RegularExpressions.Regex("^\s*(?:Public\s+)?(?:Sub|Function)\s+" & System.Text.RegularExpressions.Regex.Escape(proz) & "\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
                If bib.Objekte("Module").Any(Function(m) rx.IsMatch(m.Value)) Then
                    Console.WriteLine("Run " & proz & " in " & bib.Pfad)
                    Return Nothing
                End If
            Next
            Throw New COMException("Microsoft Access kann die Prozedur '" & Procedure & "' nicht finden.", &H800A09D5)
        End Function
    End Class
End Namespace
