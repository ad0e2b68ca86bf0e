' Stand-in for Access forms and reports in design view: the text that SaveAsText writes is
' parsed into blocks, and its controls are read and renamed there (see README.md).
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Access
    Friend Class Binaer
        Public Kopf As String
        Public Zeilen As New List(Of String)
    End Class

    ''' <summary>Ein Begin ... End-Block des Entwurfstexts.</summary>
    Friend Class Block
        Public Typ As String
        Public Eltern As Block
        Public Eintraege As New List(Of Object)

        Public Function Eigenschaft(ByVal key As String) As String
            For Each e In Eintraege
                Dim m = Regex.Match(TryCast(e, String) & "", "^(\w+) =(.*)$")
                If m.Success AndAlso String.Equals(m.Groups(1).Value, key, StringComparison.OrdinalIgnoreCase) Then
                    Dim v = m.Groups(2).Value
                    If v.StartsWith("""") AndAlso v.EndsWith("""") AndAlso v.Length >= 2 Then v = v.Substring(1, v.Length - 2).Replace("""""", """")
                    Return v
                End If
            Next
            Return Nothing
        End Function

        Public Sub EigenschaftSetzen(ByVal key As String, ByVal wert As String)
            Dim zeile = key & " =""" & wert.Replace("""", """""") & """"
            For i = 0 To Eintraege.Count - 1
                Dim m = Regex.Match(TryCast(Eintraege(i), String) & "", "^(\w+) =")
                If m.Success AndAlso String.Equals(m.Groups(1).Value, key, StringComparison.OrdinalIgnoreCase) Then
                    Eintraege(i) = zeile
                    Return
                End If
            Next
            Dim pos = Eintraege.FindIndex(Function(e) TypeOf e Is Block)
            Eintraege.Insert(If(pos < 0, Eintraege.Count, pos), zeile)
        End Sub

        Public ReadOnly Property Kinder As IEnumerable(Of Block)
            Get
                Return Eintraege.OfType(Of Block)()
            End Get
        End Property

        Public ReadOnly Property IstSteuerelement As Boolean
            Get
                Dim t As AcControlType
                Return [Enum].TryParse("ac" & Typ, t) AndAlso Eigenschaft("Name") IsNot Nothing
            End Get
        End Property

        Public Sub Schreiben(ByVal sb As System.Text.StringBuilder, ByVal tiefe As Integer)
            Dim einr = New String(" "c, tiefe * 4)
            sb.AppendLine(einr & If(Typ = "", "Begin", "Begin " & Typ))
            For Each e In Eintraege
                If TypeOf e Is Block Then
                    CType(e, Block).Schreiben(sb, tiefe + 1)
                ElseIf TypeOf e Is Binaer Then
                    Dim b = CType(e, Binaer)
                    sb.AppendLine(einr & "    " & b.Kopf)
                    For Each z In b.Zeilen
                        sb.AppendLine(einr & "        " & z)
                    Next
                    sb.AppendLine(einr & "    End")
                Else
                    sb.AppendLine(einr & "    " & CStr(e))
                End If
            Next
            sb.AppendLine(einr & "End")
        End Sub
    End Class

    ''' <summary>Der zerlegte Text eines Formulars oder Berichts: Kopfzeilen, Entwurf und Code.</summary>
    Friend Class EntwurfText
        Public Kopf As New List(Of String)
        Public Wurzel As Block
        Public CodeMarke As String
        Public Code As New List(Of String)

        Public Shared Function Zerlegen(ByVal text As String) As EntwurfText
            Dim erg As New EntwurfText
            Dim zeilen = text.Replace(vbCrLf, vbLf).Split(ChrW(10))
            Dim aktuell As Block = Nothing
            Dim i = 0
            While i < zeilen.Length
                Dim t = zeilen(i).Trim()
                If erg.CodeMarke IsNot Nothing Then
                    erg.Code.Add(zeilen(i).TrimEnd(ChrW(13)))
                ElseIf aktuell Is Nothing AndAlso erg.Wurzel IsNot Nothing Then
                    If t.StartsWith("CodeBehind") Then
                        erg.CodeMarke = t
                    ElseIf t <> "" Then
                        Throw Fehler("Text nach dem Ende des Entwurfs: " & t)
                    End If
                ElseIf t = "Begin" OrElse t.StartsWith("Begin ") Then
                    Dim b As New Block With {.Typ = t.Substring(5).Trim(), .Eltern = aktuell}
                    If aktuell Is Nothing Then erg.Wurzel = b Else aktuell.Eintraege.Add(b)
                    aktuell = b
                ElseIf t = "End" Then
                    If aktuell Is Nothing Then Throw Fehler("'End' ohne 'Begin'")
                    aktuell = aktuell.Eltern
                ElseIf aktuell Is Nothing Then
                    If t <> "" Then erg.Kopf.Add(t)
                ElseIf t.EndsWith(" = Begin") Then
                    Dim b As New Binaer With {.Kopf = t}
                    i += 1
                    While i < zeilen.Length AndAlso zeilen(i).Trim() <> "End"
                        b.Zeilen.Add(zeilen(i).Trim())
                        i += 1
                    End While
                    If i >= zeilen.Length Then Throw Fehler("'End' fehlt nach " & t)
                    aktuell.Eintraege.Add(b)
                ElseIf t <> "" Then
                    aktuell.Eintraege.Add(t)
                End If
                i += 1
            End While
            If aktuell IsNot Nothing Then Throw Fehler("'End' fehlt für 'Begin " & aktuell.Typ & "'")
            If erg.Wurzel Is Nothing Then Throw Fehler("Kein Entwurf gefunden")
            While erg.Code.Count > 0 AndAlso erg.Code(erg.Code.Count - 1) = ""
                erg.Code.RemoveAt(erg.Code.Count - 1)
            End While
            Return erg
        End Function

        Private Shared Function Fehler(ByVal grund As String) As Exception
            Return New System.Runtime.InteropServices.COMException("Der Text kann nicht gelesen werden: " & grund & ".", &H800A0A3D)
        End Function

        Public Function Text() As String
            Dim sb As New System.Text.StringBuilder
            For Each k In Kopf
                sb.AppendLine(k)
            Next
            Wurzel.Schreiben(sb, 0)
            If CodeMarke IsNot Nothing Then
                sb.AppendLine(CodeMarke)
                For Each z In Code
                    sb.AppendLine(z)
                Next
            End If
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>Ein in der Entwurfsansicht geöffnetes Formular oder ein Bericht.</summary>
    Public MustInherit Class EntwurfObjekt
        Friend ReadOnly Inhalt As EntwurfText
        Friend ReadOnly Dat As Datei
        Friend ReadOnly Element As String
        Private ReadOnly _name As String

        Friend Sub New(ByVal dat As Datei, ByVal element As String, ByVal name As String)
            Me.Dat = dat : Me.Element = element
            _name = CStr(dat.Objekt(element, name).Attribute("Name"))
            Inhalt = EntwurfText.Zerlegen(dat.Text(element, name))
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property HasModule As Boolean
            Get
                ' HasModule is read-only here and judged from the code saved in the file. In
                ' Access it can also be set in design view to add or remove the module.
                Return EntwurfText.Zerlegen(Dat.Text(Element, _name)).Code.Any(Function(z) z.Trim() <> "")
            End Get
        End Property

        Public ReadOnly Property Controls As Controls
            Get
                Dim liste As New List(Of Control)
                Sammeln(Inhalt.Wurzel, liste)
                Return New Controls(liste)
            End Get
        End Property

        Private Sub Sammeln(ByVal b As Block, ByVal liste As List(Of Control))
            For Each k In b.Kinder
                If k.IstSteuerelement Then liste.Add(New Control(k, Me))
                Sammeln(k, liste)
            Next
        End Sub

        ''' <summary>Schreibt den Entwurf in die Datei; der Code kommt aus der Datei, die das VBE ändert.</summary>
        Friend Sub Speichern()
            Dim gespeichert = EntwurfText.Zerlegen(Dat.Text(Element, _name))
            Inhalt.CodeMarke = gespeichert.CodeMarke
            Inhalt.Code = gespeichert.Code
            Dat.TextSetzen(Element, _name, Inhalt.Text())
        End Sub
    End Class

    Public Class Form
        Inherits EntwurfObjekt
        Friend Sub New(ByVal dat As Datei, ByVal name As String)
            MyBase.New(dat, "Form", name)
        End Sub
    End Class

    Public Class Report
        Inherits EntwurfObjekt
        Friend Sub New(ByVal dat As Datei, ByVal name As String)
            MyBase.New(dat, "Report", name)
        End Sub
    End Class

    Public Class Control
        Friend ReadOnly B As Block
        Private ReadOnly _objekt As EntwurfObjekt

        Friend Sub New(ByVal b As Block, ByVal objekt As EntwurfObjekt)
            Me.B = b : _objekt = objekt
        End Sub

        Public Property Name As String
            Get
                Return B.Eigenschaft("Name")
            End Get
            Set(ByVal value As String)
                For Each c As Control In _objekt.Controls
                    If c.B IsNot B AndAlso String.Equals(c.Name, value, StringComparison.OrdinalIgnoreCase) Then
                        Throw New System.Runtime.InteropServices.COMException("Der Name '" & value & "' ist bereits vergeben.", &H800A0838)
                    End If
                Next
                B.EigenschaftSetzen("Name", value)
            End Set
        End Property

        Public ReadOnly Property ControlType As AcControlType
            Get
                ' ControlType can only be read here, while Access lets it be set in design view to
                ' change a control's type.
                Return CType([Enum].Parse(GetType(AcControlType), "ac" & B.Typ), AcControlType)
            End Get
        End Property

        ''' <summary>
        ''' ControlSource, Caption and SourceObject answer for every control type here, giving ""
        ''' when unset. In Access, a control type that lacks the property, such as a label's
        ''' ControlSource or a text box's Caption, raises an error.
        ''' </summary>
        Public Property ControlSource As String
            Get
                Return If(B.Eigenschaft("ControlSource"), "")
            End Get
            Set(ByVal value As String)
                B.EigenschaftSetzen("ControlSource", value)
            End Set
        End Property

        Public Property Caption As String
            Get
                Return If(B.Eigenschaft("Caption"), "")
            End Get
            Set(ByVal value As String)
                B.EigenschaftSetzen("Caption", value)
            End Set
        End Property

        Public Property Tag As String
            Get
                Return If(B.Eigenschaft("Tag"), "")
            End Get
            Set(ByVal value As String)
                B.EigenschaftSetzen("Tag", value)
            End Set
        End Property

        Public Property SourceObject As String
            Get
                Return If(B.Eigenschaft("SourceObject"), "")
            End Get
            Set(ByVal value As String)
                B.EigenschaftSetzen("SourceObject", value)
            End Set
        End Property

        ''' <summary>Das Steuerelement, zu dem dieses gehört (ein angefügtes Bezeichnungsfeld), sonst das Formular oder der Bericht.</summary>
        Public ReadOnly Property Parent As Object
            Get
                Dim e = B.Eltern
                While e IsNot Nothing
                    If e.IstSteuerelement Then Return New Control(e, _objekt)
                    e = e.Eltern
                End While
                Return _objekt
            End Get
        End Property

        Public ReadOnly Property Controls As Controls
            Get
                Dim liste As New List(Of Control)
                Sammeln(B, liste)
                Return New Controls(liste)
            End Get
        End Property

        Private Sub Sammeln(ByVal b As Block, ByVal liste As List(Of Control))
            For Each k In b.Kinder
                If k.IstSteuerelement Then liste.Add(New Control(k, _objekt)) Else Sammeln(k, liste)
            Next
        End Sub
    End Class

    Public Class Controls
        Inherits Sammlung(Of Control)
        Friend Sub New(ByVal liste As List(Of Control))
            MyBase.New(liste, Function(c) c.Name)
        End Sub
    End Class
End Namespace
