' Stand-in for the Office add-in interfaces (Extensibility, Microsoft.Office.Core) that Access
' hands to a COM add-in. Only the members the add-in calls.
Imports System.Reflection

Namespace Extensibility
    ''' <summary>
    ''' COMAddIn.Connect creates and connects an add-in instance itself. COMAddIns is filled by
    ''' scanning DLLs rather than from the add-ins registered with Office.
    ''' </summary>
    Public Enum ext_ConnectMode
        ext_cm_AfterStartup = 0
        ext_cm_Startup = 1
        ext_cm_External = 2
        ext_cm_CommandLine = 3
    End Enum

    Public Enum ext_DisconnectMode
        ext_dm_HostShutdown = 0
        ext_dm_UserClosed = 1
    End Enum

    Public Interface IDTExtensibility2
        Sub OnConnection(ByVal Application As Object, ByVal ConnectMode As ext_ConnectMode, ByVal AddInInst As Object, ByRef custom As System.Array)
        Sub OnDisconnection(ByVal RemoveMode As ext_DisconnectMode, ByRef custom As System.Array)
        Sub OnAddInsUpdate(ByRef custom As System.Array)
        Sub OnStartupComplete(ByRef custom As System.Array)
        Sub OnBeginShutdown(ByRef custom As System.Array)
    End Interface
End Namespace

Namespace Microsoft.Office.Core
    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
        Sub Invalidate()
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
    End Interface

    ''' <summary>Ein Button des Ribbons, wie ihn der Host an onAction übergibt.</summary>
    Public Class RibbonControl
        Implements IRibbonControl
        Private ReadOnly _id As String, _tag As String
        Public Sub New(ByVal id As String, ByVal tag As String)
            _id = id : _tag = If(tag, "")
        End Sub
        Public ReadOnly Property Id As String Implements IRibbonControl.Id
            Get
                Return _id
            End Get
        End Property
        Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
            Get
                Return _tag
            End Get
        End Property
    End Class

    ''' <summary>Ein geladenes Add-In: Connect verbindet oder trennt eine Instanz.</summary>
    Public Class COMAddIn
        Public ReadOnly ProgId As String
        Public ReadOnly Typ As Type
        Public Instanz As Extensibility.IDTExtensibility2
        Private ReadOnly _app As Object
        ''' <summary>Nach jedem Verbinden oder Trennen, damit der Host die Buttons neu aufbaut.</summary>
        Public Event Geaendert(ByVal addIn As COMAddIn)

        Public Sub New(ByVal typ As Type, ByVal app As Object)
            Me.Typ = typ : _app = app
            ProgId = CType(typ.GetCustomAttributes(GetType(System.Runtime.InteropServices.ProgIdAttribute), False)(0), System.Runtime.InteropServices.ProgIdAttribute).Value
        End Sub

        Public Property Connect As Boolean
            Get
                Return Instanz IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim leer As System.Array = New Object() {}
                If value AndAlso Instanz Is Nothing Then
                    Instanz = CType(Activator.CreateInstance(Typ), Extensibility.IDTExtensibility2)
                    ' Every connect passes ext_cm_Startup and then calls OnStartupComplete, even
                    ' when Connect is set after startup. Office passes ext_cm_AfterStartup in that
                    ' case and does not call OnStartupComplete.
                    Instanz.OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Me, leer)
                    Instanz.OnAddInsUpdate(leer)
                    Instanz.OnStartupComplete(leer)
                ElseIf Not value AndAlso Instanz IsNot Nothing Then
                    Instanz.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_UserClosed, leer)
                    Instanz = Nothing
                End If
                RaiseEvent Geaendert(Me)
            End Set
        End Property
    End Class

    Public Class COMAddIns
        Implements IEnumerable(Of COMAddIn)
        Private ReadOnly _liste As New List(Of COMAddIn)

        Default Public ReadOnly Property Item(ByVal progId As Object) As COMAddIn
            Get
                For Each a In _liste
                    ' Only a ProgID is matched here. Office's COMAddIns.Item also accepts a
                    ' one-based index number.
                    If String.Equals(a.ProgId, CStr(progId), StringComparison.OrdinalIgnoreCase) Then Return a
                Next
                Throw New System.Runtime.InteropServices.COMException("Das Add-In " & CStr(progId) & " ist nicht vorhanden.", &H800A09C5)
            End Get
        End Property

        ''' <summary>Lädt jede öffentliche Klasse mit ProgId, die IDTExtensibility2 implementiert, aus den DLLs des Ordners.</summary>
        Public Sub Laden(ByVal ordner As String, ByVal app As Object)
            For Each datei In IO.Directory.GetFiles(ordner, "*.dll")
                Dim asm As [Assembly]
                Try
                    asm = [Assembly].LoadFrom(datei)
                    For Each t In asm.GetExportedTypes()
                        If GetType(Extensibility.IDTExtensibility2).IsAssignableFrom(t) AndAlso t.IsClass AndAlso
                           t.GetCustomAttributes(GetType(System.Runtime.InteropServices.ProgIdAttribute), False).Length > 0 Then
                            _liste.Add(New COMAddIn(t, app))
                        End If
                    Next
                Catch ex As Exception When TypeOf ex Is BadImageFormatException OrElse TypeOf ex Is ReflectionTypeLoadException OrElse TypeOf ex Is IO.IOException
                End Try
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _liste.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of COMAddIn) Implements IEnumerable(Of COMAddIn).GetEnumerator
            Return _liste.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _liste.GetEnumerator()
        End Function
    End Class
End Namespace
