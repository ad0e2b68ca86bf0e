' Stand-in for an Access database file: the stand-in's own plain XML (see README.md). Every
' change is written to the file at once.
Imports System.IO

Namespace Microsoft.Office.Interop.Access
    Friend Class Datei
        Public ReadOnly Pfad As String
        Public ReadOnly Doc As XDocument

        Public Sub New(ByVal pfad As String)
            Me.Pfad = System.IO.Path.GetFullPath(pfad)
            If Not File.Exists(Me.Pfad) Then
                Throw New System.Runtime.InteropServices.COMException("Die Datenbank '" & pfad & "' wurde nicht gefunden.", &H800A1D89)
            End If
            ' The file is read as XML, so a real Access database file fails here with an XML error
            ' instead of opening.
            Doc = XDocument.Load(Me.Pfad, LoadOptions.PreserveWhitespace)
        End Sub

        Public ReadOnly Property Wurzel As XElement
            Get
                Return Doc.Root
            End Get
        End Property

        Public Sub Speichern()
            Doc.Save(Pfad)
        End Sub

        Public Shared Function ElementName(ByVal typ As AcObjectType) As String
            Select Case typ
                Case AcObjectType.acTable : Return "Table"
                Case AcObjectType.acQuery : Return "Query"
                Case AcObjectType.acForm : Return "Form"
                Case AcObjectType.acReport : Return "Report"
                Case AcObjectType.acMacro : Return "Macro"
                Case AcObjectType.acModule : Return "Module"
            End Select
            Throw New ArgumentException("Objekttyp " & typ.ToString & " wird nicht unterstützt.")
        End Function

        Public Function Objekte(ByVal element As String) As List(Of XElement)
            Return Wurzel.Elements(element).ToList()
        End Function

        Public Function Objekt(ByVal element As String, ByVal name As String) As XElement
            Return Wurzel.Elements(element).FirstOrDefault(Function(x) String.Equals(CStr(x.Attribute("Name")), name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Text(ByVal element As String, ByVal name As String) As String
            Dim x = Objekt(element, name)
            If x Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Das Objekt '" & name & "' ist nicht vorhanden.", &H800A1C5D)
            Return x.Value
        End Function

        Private Function ObjektOderNeu(ByVal element As String, ByVal name As String) As XElement
            Dim x = Objekt(element, name)
            If x Is Nothing Then
                x = New XElement(element, New XAttribute("Name", name))
                Wurzel.Add(x)
            End If
            Return x
        End Function

        Public Sub TextSetzen(ByVal element As String, ByVal name As String, ByVal wert As String)
            ObjektOderNeu(element, name).Value = wert
            Speichern()
        End Sub

        Public Property Attribut(ByVal name As String) As String
            Get
                Return If(CStr(Wurzel.Attribute(name)), "")
            End Get
            Set(ByVal value As String)
                Wurzel.SetAttributeValue(name, value)
                Speichern()
            End Set
        End Property

        ''' <summary>Wert eines Elements Property oder Option; Nothing, wenn es fehlt.</summary>
        Public Function Wert(ByVal element As String, ByVal name As String) As String
            Dim x = Objekt(element, name)
            Return If(x Is Nothing, Nothing, CStr(x.Attribute("Value")))
        End Function

        Public Sub WertSetzen(ByVal element As String, ByVal name As String, ByVal wert As String)
            ObjektOderNeu(element, name).SetAttributeValue("Value", wert)
            Speichern()
        End Sub

        ''' <summary>Eine neue Datei mit den Tabellen, dem Kennwort und den eingebauten Verweisen dieser.</summary>
        Public Sub KopieSchreiben(ByVal ziel As String)
            Dim neu As New XElement("Database", New XAttribute("Password", Attribut("Password")), New XAttribute("Compiled", "True"))
            For Each r In Objekte("Reference").Where(Function(x) CStr(x.Attribute("BuiltIn")) = "True")
                neu.Add(New XElement(r))
            Next
            For Each t In Objekte("Table")
                neu.Add(New XElement(t))
            Next
            neu.Save(ziel)
        End Sub
    End Class
End Namespace
