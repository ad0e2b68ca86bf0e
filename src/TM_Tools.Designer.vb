Namespace My.Resources

    ''' <summary>Stark typisierte Ressourcen aus TM_Tools.resx.</summary>
    Friend Class TM_Tools

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Team_Braritor_Tools.TM_Tools", GetType(TM_Tools).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property rbnAddIn() As String
            Get
                Return ResourceManager.GetString("rbnAddIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HistoryTeamBraritorTools() As String
            Get
                Return ResourceManager.GetString("HistoryTeamBraritorTools", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HistoryRebuildDatabase() As String
            Get
                Return ResourceManager.GetString("HistoryRebuildDatabase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HistoryFixControlNames() As String
            Get
                Return ResourceManager.GetString("HistoryFixControlNames", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HistoryWeitereAddIns() As String
            Get
                Return ResourceManager.GetString("HistoryWeitereAddIns", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
