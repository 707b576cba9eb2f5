' What frmMainMenu.OpenAndSave, .Commands and .RetimeRow reach through A: the hidden strings, values
' and links (kept hidden: each throws, naming its id), the application's state with its settings, and
' the grid and Find calls.

Public NotInheritable Class A

    Public NotInheritable Class StringProvider
        Public Shared Function GetString(id As Integer) As String
            Throw New NotSupportedException("string " & id)
        End Function
    End Class

    Public NotInheritable Class ValueProvider
        Public Shared Function ReadInt32(id As Integer) As Integer
            Throw New NotSupportedException("Int32 " & id)
        End Function

        Public Shared Function ReadDouble(id As Integer) As Double
            Throw New NotSupportedException("Double " & id)
        End Function
    End Class

    ''' <summary>The one state: Current and Instance are the same object.</summary>
    Public NotInheritable Class ApplicationState
        Public Shared ReadOnly Current As New ApplicationState
        Public Shared ReadOnly Instance As ApplicationState = Current
        Public Shared ReadOnly Settings As New SettingsStore

        Public NotInheritable Class Links
            Public Shared ReadOnly Property HelpAddress As String
                Get
                    Throw New NotSupportedException("link HelpAddress")
                End Get
            End Property

            Public Shared ReadOnly Property LicenseAddress As String
                Get
                    Throw New NotSupportedException("link LicenseAddress")
                End Get
            End Property

            Public Shared ReadOnly Property WebsiteAddress As String
                Get
                    Throw New NotSupportedException("link WebsiteAddress")
                End Get
            End Property
        End Class
    End Class

    ''' <summary>The user's settings, kept with VB's GetSetting/SaveSetting, and the ad rules editor.</summary>
    Public NotInheritable Class SettingsStore
        Private Const AppName As String = "SubtitleEditor"

        Public Function GetSetting(section As String, key As String, Optional [default] As String = "") As String
            Return Interaction.GetSetting(AppName, section, key, [default])
        End Function

        Public Sub SaveSetting(section As String, key As String, value As String)
            Interaction.SaveSetting(AppName, section, key, value)
        End Sub

        Public ReadOnly Property AdRulesEditor As frmAdRemover
            Get
                Return frmAdRemover
            End Get
        End Property
    End Class

    Public Shared ReadOnly SubtitleSource As New App.Singletons.CallHolder(Function(x) DirectCast(x(0), frmMainMenu).gridControl)
    Public Shared ReadOnly LineList As New App.Singletons.CallHolder(Function(x) x(0).Rows)
    Public Shared ReadOnly CountGetter As New App.Singletons.CallHolder(Function(x) x(0).Count)
    Public Shared ReadOnly EntryAccessor As New App.Singletons.CallHolder(Function(x) x(0).Cells)
    Public Shared ReadOnly EntryAt As New App.Singletons.CallHolder(Function(x) x(0)(x(1), x(2)))
    Public Shared ReadOnly ValueReader As New App.Singletons.CallHolder(Function(x) x(0).Value)
    Public Shared ReadOnly TextExtractor As New App.Singletons.CallHolder(Function(x) x(0).ToString())
    Public Shared ReadOnly ContainsChecker As New App.Singletons.CallHolder(Function(x) CStr(x(0)).Contains(CStr(x(1))))
    Public Shared ReadOnly FindCommand As New App.Singletons.CallHolder(Sub(x) frmFind.Show(DirectCast(x(0), Form)))

End Class
