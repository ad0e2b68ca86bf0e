' Stand-in for DAO (Microsoft.Office.Interop.Access.Dao) on the stand-in's database file.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Access.Dao
    Public Class DBEngine
        ''' <summary>Öffnet die Datei; ein ";pwd=" im Connect, das nicht zum Kennwort der Datei passt, ist DAOs Fehler 3031.</summary>
        Public Function OpenDatabase(ByVal Name As String, Optional ByVal Options As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Connect As Object = Nothing) As Database
            ' Options and ReadOnly are ignored, so the file is never locked or opened read-only as
            ' DAO can do.
            Dim dat As New Datei(Name)
            Dim pwd = ""
            Dim m = System.Text.RegularExpressions.Regex.Match(If(CStr(Connect), ""), ";pwd=([^;]*)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then pwd = m.Groups(1).Value
            If pwd <> dat.Attribut("Password") Then
                Throw New COMException("Kein gültiges Kennwort.", -2146825257)
            End If
            Return New Database(dat)
        End Function
    End Class

    Public Class [Property]
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object
        Friend Sub New(ByVal name As String, ByVal wert As Object)
            Me.Name = name : Value = wert
        End Sub
    End Class

    Public Class Properties
        Private ReadOnly _dat As Datei
        Friend Sub New(ByVal dat As Datei)
            _dat = dat
        End Sub
        Default Public ReadOnly Property Item(ByVal name As String) As [Property]
            Get
                Dim w = _dat.Wert("Property", name)
                If w Is Nothing Then Throw New COMException("Eigenschaft nicht gefunden.", &H800A0CC6)
                Return New [Property](name, w)
            End Get
        End Property
    End Class

    Public Class Database
        Friend ReadOnly Dat As Datei
        Friend Sub New(ByVal dat As Datei)
            Me.Dat = dat
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Dat.Pfad
            End Get
        End Property

        ''' <summary>Der Stand-in hält die Datei nicht offen; es bleibt nichts zu schließen.</summary>
        Public Sub Close()
        End Sub

        Public ReadOnly Property Properties As Properties
            Get
                Return New Properties(Dat)
            End Get
        End Property

        Public ReadOnly Property TableDefs As IEnumerable(Of TableDef)
            Get
                ' Each TableDef here carries only a name, with none of DAO's fields, indexes or
                ' properties.
                Return Dat.Objekte("Table").Select(Function(x) New TableDef(CStr(x.Attribute("Name")))).ToList()
            End Get
        End Property

        Public ReadOnly Property QueryDefs As IEnumerable(Of QueryDef)
            Get
                Return Dat.Objekte("Query").Select(Function(x) New QueryDef(Dat, CStr(x.Attribute("Name")))).ToList()
            End Get
        End Property
    End Class

    Public Class TableDef
        Public ReadOnly Property Name As String
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class QueryDef
        Private ReadOnly _dat As Datei
        Public ReadOnly Property Name As String
        Friend Sub New(ByVal dat As Datei, ByVal name As String)
            _dat = dat : Me.Name = name
        End Sub

        Public Property SQL As String
            Get
                Return _dat.Text("Query", Name)
            End Get
            Set(ByVal value As String)
                _dat.TextSetzen("Query", Name, value)
            End Set
        End Property
    End Class
End Namespace
