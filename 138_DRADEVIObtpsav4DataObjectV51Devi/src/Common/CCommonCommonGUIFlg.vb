' Holds five string settings for a common GUI, all starting as empty strings, so two newly created
' objects compare equal. Copy transfers the five strings into a new instance. Equals compares them
' one by one and stops at the first difference.
Namespace Common

    Public Class CCommonCommonGUIFlg

#Region "    Member Definition    "

        'AS/ME統一のコマンド名
        Private myUsingCommonGui As String = ""
        'CommonGUI終了時のダイアログ表示有無
        Private myShowSaveCheck As String = ""
        '利用許諾選択状況
        Private myUserChecked As String = ""
        'タイトル
        Private myTitle As String = ""
        '表示言語
        Private myLanguage As String = ""

#End Region

#Region "   Property Definition    "

        'AS/ME統一のコマンド名
        Public Property UsingCommonGui() As String
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
            Get
                Return (myUsingCommonGui)
            End Get
        End Property

        'CommonGUI終了時のダイアログ表示有無
        Public Property ShowSaveCheck() As String
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
            Get
                Return (myShowSaveCheck)
            End Get
        End Property

        '利用許諾選択状況
        Public Property UserChecked() As String
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
            Get
                Return (myUserChecked)
            End Get
        End Property

        'タイトル
        Public Property Title() As String
            Set(ByVal Value As String)
                myTitle = Value
            End Set
            Get
                Return (myTitle)
            End Get
        End Property

        '表示言語
        Public Property Language() As String
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
            Get
                Return (myLanguage)
            End Get
        End Property

#End Region

#Region "    Methods   "

        ''' <summary>
        ''' Strings are immutable, so assigning the same references gives an independent copy:
        ''' setting a property on either object later leaves the other unchanged.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim newClass As New CCommonCommonGUIFlg()

            With newClass
                .UsingCommonGui = Me.UsingCommonGui
                .ShowSaveCheck = Me.ShowSaveCheck
                .UserChecked = Me.UserChecked
                .Title = Me.Title
                .Language = Me.Language
            End With

            Return (newClass)
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "ja" and "JA" differ. If a property on
        ''' this object is Nothing the call throws, while Nothing on objInfo's side only yields
        ''' False. objInfo itself must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            With objInfo
                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return (False)
                End If
                If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return (False)
                End If
                If Me.UserChecked.Equals(.UserChecked) = False Then
                    Return (False)
                End If
                If Me.Title.Equals(.Title) = False Then
                    Return (False)
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


#End Region

    End Class

End Namespace
