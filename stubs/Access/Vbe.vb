' Stand-in for the VBA editor's object model (Microsoft.Vbe.Interop): the code of the open
' database's modules, forms and reports, edited in place in the database file.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Access

Namespace Microsoft.Vbe.Interop
    ''' <summary>
    ''' Each read of code reparses the current text from the database file, and each ReplaceLine
    ''' writes the whole module back at once, so no edits are held in memory between calls.
    ''' </summary>
    Public Enum vbext_ProcKind
        vbext_pk_Proc = 0
        vbext_pk_Let = 1
        vbext_pk_Set = 2
        vbext_pk_Get = 3
    End Enum

    Public Class Window
        Public Property Visible As Boolean
    End Class

    Public Class VBE
        Private ReadOnly _app As Microsoft.Office.Interop.Access.Application
        Public ReadOnly Property MainWindow As New Window

        Friend Sub New(ByVal app As Microsoft.Office.Interop.Access.Application)
            _app = app
        End Sub

        Public ReadOnly Property VBProjects As VBProjects
            Get
                Return New VBProjects(_app.Dat)
            End Get
        End Property
    End Class

    Public Class VBProjects
        Inherits Sammlung(Of VBProject)
        Friend Sub New(ByVal dat As Datei)
            MyBase.New(If(dat Is Nothing, New List(Of VBProject), New List(Of VBProject) From {New VBProject(dat)}), Function(p) p.FileName, 1)
        End Sub
    End Class

    Public Class VBProject
        Private ReadOnly _dat As Datei
        Friend Sub New(ByVal dat As Datei)
            _dat = dat
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return _dat.Pfad
            End Get
        End Property

        Public ReadOnly Property VBComponents As VBComponents
            Get
                Dim liste As New List(Of VBComponent)
                For Each m In _dat.Objekte("Module")
                    liste.Add(New VBComponent(CStr(m.Attribute("Name")), New CodeModule(_dat, "Module", CStr(m.Attribute("Name")))))
                Next
                For Each el In {"Form", "Report"}
                    For Each o In _dat.Objekte(el)
                        Dim cm As New CodeModule(_dat, el, CStr(o.Attribute("Name")))
                        If cm.CountOfLines > 0 Then liste.Add(New VBComponent(el & "_" & CStr(o.Attribute("Name")), cm))
                    Next
                Next
                Return New VBComponents(liste)
            End Get
        End Property
    End Class

    Public Class VBComponents
        Inherits Sammlung(Of VBComponent)
        Friend Sub New(ByVal liste As List(Of VBComponent))
            MyBase.New(liste, Function(c) c.Name, 1)
        End Sub
    End Class

    Public Class VBComponent
        Public ReadOnly Property Name As String
        Public ReadOnly Property CodeModule As CodeModule
        Friend Sub New(ByVal name As String, ByVal cm As CodeModule)
            Me.Name = name : CodeModule = cm
        End Sub
    End Class

    ''' <summary>Der Code eines Moduls; Zeilennummern beginnen bei 1.</summary>
    Public Class CodeModule
        Private ReadOnly _dat As Datei, _element As String, _name As String
        Private Shared ReadOnly Kopf As New Regex("^\s*(?:(?:Public|Private|Friend)\s+)?(?:Static\s+)?(?:Sub|Function|Property\s+(?:Get|Let|Set))\s+(\w+)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Ende As New Regex("^\s*End\s+(?:Sub|Function|Property)\b", RegexOptions.IgnoreCase)

        Friend Sub New(ByVal dat As Datei, ByVal element As String, ByVal name As String)
            _dat = dat : _element = element : _name = name
        End Sub

        Private Function Zeilen() As List(Of String)
            Dim text = _dat.Text(_element, _name)
            If _element <> "Module" Then Return EntwurfText.Zerlegen(text).Code
            ' Leading and trailing blank lines are dropped, so line numbers and CountOfLines can
            ' differ from the VBA editor, which counts those lines.
            Dim l = text.Replace(vbCrLf, vbLf).Split(ChrW(10)).ToList()
            While l.Count > 0 AndAlso l(l.Count - 1).Trim() = ""
                l.RemoveAt(l.Count - 1)
            End While
            While l.Count > 0 AndAlso l(0).Trim() = ""
                l.RemoveAt(0)
            End While
            Return l
        End Function

        Private Sub Schreiben(ByVal l As List(Of String))
            If _element = "Module" Then
                _dat.TextSetzen(_element, _name, String.Join(vbCrLf, l) & vbCrLf)
            Else
                Dim e = EntwurfText.Zerlegen(_dat.Text(_element, _name))
                If e.CodeMarke Is Nothing Then e.CodeMarke = "CodeBehind" & _element
                e.Code = l
                _dat.TextSetzen(_element, _name, e.Text())
            End If
        End Sub

        ''' <summary>Je Prozedur: Name, erste Zeile (nach der vorigen Prozedur), Kopfzeile und End-Zeile.</summary>
        Private Function Prozeduren(ByVal l As List(Of String)) As List(Of Tuple(Of String, Integer, Integer, Integer))
            Dim erg As New List(Of Tuple(Of String, Integer, Integer, Integer))
            Dim start = DeklarationsZeilen(l) + 1
            Dim name As String = Nothing, kopfZeile = 0
            For i = 1 To l.Count
                If name Is Nothing Then
                    Dim m = Kopf.Match(l(i - 1))
                    If m.Success Then name = m.Groups(1).Value : kopfZeile = i
                ElseIf Ende.IsMatch(l(i - 1)) Then
                    erg.Add(Tuple.Create(name, start, kopfZeile, i))
                    start = i + 1 : name = Nothing
                End If
            Next
            Return erg
        End Function

        Private Function DeklarationsZeilen(ByVal l As List(Of String)) As Integer
            Dim letzte = 0
            For i = 1 To l.Count
                If Kopf.IsMatch(l(i - 1)) Then Exit For
                Dim t = l(i - 1).Trim()
                If t <> "" AndAlso Not t.StartsWith("'") Then letzte = i
            Next
            Return letzte
        End Function

        Public ReadOnly Property CountOfLines As Integer
            Get
                Return Zeilen().Count
            End Get
        End Property

        Public ReadOnly Property CountOfDeclarationLines As Integer
            Get
                Return DeklarationsZeilen(Zeilen())
            End Get
        End Property

        Public Function ProcOfLine(ByVal Line As Integer, ByRef ProcKind As vbext_ProcKind) As String
            ' ProcKind always comes back as vbext_pk_Proc, even inside a Property Get, Let or Set,
            ' where the VBA editor reports the procedure's actual kind.
            ProcKind = vbext_ProcKind.vbext_pk_Proc
            For Each p In Prozeduren(Zeilen())
                If Line >= p.Item2 AndAlso Line <= p.Item4 Then Return p.Item1
            Next
            Return ""
        End Function

        Public ReadOnly Property ProcBodyLine(ByVal ProcName As String, ByVal ProcKind As vbext_ProcKind) As Integer
            Get
                For Each p In Prozeduren(Zeilen())
                    ' ProcKind is ignored and the first procedure with the name wins, so of a
                    ' Property Get and Let pair the earlier one is returned, where the VBA editor
                    ' picks by kind.
                    If String.Equals(p.Item1, ProcName, StringComparison.OrdinalIgnoreCase) Then Return p.Item3
                Next
                Throw New ArgumentException("Die Prozedur '" & ProcName & "' ist nicht vorhanden.")
            End Get
        End Property

        Public ReadOnly Property Lines(ByVal StartLine As Integer, ByVal Count As Integer) As String
            Get
                Return String.Join(vbCrLf, Zeilen().Skip(StartLine - 1).Take(Count))
            End Get
        End Property

        Public Sub ReplaceLine(ByVal Line As Integer, ByVal Code As String)
            Dim l = Zeilen()
            l(Line - 1) = Code
            Schreiben(l)
        End Sub

        Public Function Find(ByVal Target As String, ByRef StartLine As Integer, ByRef StartColumn As Integer, ByRef EndLine As Integer, ByRef EndColumn As Integer,
                             Optional ByVal WholeWord As Boolean = False, Optional ByVal MatchCase As Boolean = False, Optional ByVal PatternSearch As Boolean = False) As Boolean
            Dim l = Zeilen()
            Dim von = Math.Max(StartLine, 1)
            Dim bis = If(EndLine < von, l.Count, Math.Min(EndLine, l.Count))
            Dim muster = If(PatternSearch, Target, Regex.Escape(Target))
            If WholeWord Then muster = "\b" & muster & "\b"
            Dim rx As New Regex(muster, If(MatchCase, RegexOptions.None, RegexOptions.IgnoreCase))
            For z = von To bis
                Dim ab = If(z = von, Math.Max(StartColumn, 1) - 1, 0)
                If ab > l(z - 1).Length Then Continue For
                Dim m = rx.Match(l(z - 1), ab)
                If m.Success Then
                    StartLine = z : EndLine = z
                    StartColumn = m.Index + 1 : EndColumn = m.Index + m.Length + 1
                    Return True
                End If
            Next
            Return False
        End Function
    End Class
End Namespace
