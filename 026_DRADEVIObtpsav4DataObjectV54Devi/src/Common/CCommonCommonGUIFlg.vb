' Holds five text flags and values for the common GUI: whether it is used, whether a save check is
' shown, whether the user is checked, a title and a language. All five start as empty strings.
' Copy creates a new instance with the same five values. Equals compares them with String.Equals
' and stops at the first difference.
Namespace Common
    ''' <summary>共通GUIフラグ</summary>
    ''' <remarks>共通GUIフラグ</remarks>
    Public Class CCommonCommonGUIFlg

        ''' <summary>
        ''' All five are kept as text, not as Boolean values.
        ''' </summary>
        Private myUsingCommonGui As String
        Private myShowSaveCheck As String
        Private myUserChecked As String
        Private myTitle As String
        Private myLanguage As String

        ''' <summary>共通GUI使用有無</summary>
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property

        ''' <summary>保存確認表示有無</summary>
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property

        ''' <summary>ユーザーチェック有無</summary>
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property

        ''' <summary>タイトル</summary>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property

        ''' <summary>言語</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Starting with empty strings keeps the String.Equals calls in Equals from running on
            ' Nothing.
            myUsingCommonGui = ""
            myShowSaveCheck = ""
            myUserChecked = ""
            myTitle = ""
            myLanguage = ""
        End Sub

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim copyInfo As New CCommonCommonGUIFlg
            ' Only strings are copied, and a string cannot be changed, so a copy that holds the
            ' same string objects is still independent of this instance.
            With copyInfo
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language
            End With
            Return copyInfo
        End Function

        ''' <summary>オブジェクトの比較</summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive. A property set to Nothing on this side
                ' throws; set to Nothing only on the other side, it returns False.
                If Not UsingCommonGui.Equals(.UsingCommonGui) Then Return False
                If Not ShowSaveCheck.Equals(.ShowSaveCheck) Then Return False
                If Not UserChecked.Equals(.UserChecked) Then Return False
                If Not Title.Equals(.Title) Then Return False
                If Not Language.Equals(.Language) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
