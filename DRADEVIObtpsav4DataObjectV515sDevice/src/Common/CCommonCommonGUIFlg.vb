' Holds five text values: UsingCommonGui, ShowSaveCheck, UserChecked, Title and Language. Each
' starts as an empty string, not Nothing. Copy carries every value across and Equals compares them
' one at a time, so a new field needs adding to both methods.
Namespace Common
    Public Class CCommonCommonGUIFlg
        ''' <summary>
        ''' The empty-text start lets Equals run on a new instance without dereferencing Nothing.
        ''' </summary>
        Private myUsingCommonGui As String = ""                                                                             ' Property - CommonGUI - CommonGUI
        Private myShowSaveCheck As String = ""                                                                              ' Property - CommonGUI - Save Confirmation
        Private myUserChecked As String = ""                                                                                ' Property - CommonGUI - UserChecked
        Private myTitle As String = ""
        Private myLanguage As String = ""

        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property

        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property

        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings cannot change in place, so copying the references already gives a copy
        ''' independent of later edits to the original.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim setData As New CCommonCommonGUIFlg
            With setData
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language
            End With
            Return setData

        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "ON" and "on" differ. A Nothing field
        ''' here throws, while one on objInfo gives False. objInfo itself must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            With objInfo
                If UsingCommonGui.Equals(.UsingCommonGui) = False Then Return False
                If ShowSaveCheck.Equals(.ShowSaveCheck) = False Then Return False
                If UserChecked.Equals(.UserChecked) = False Then Return False
                If Title.Equals(.Title) = False Then Return False
                If Language.Equals(.Language) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
