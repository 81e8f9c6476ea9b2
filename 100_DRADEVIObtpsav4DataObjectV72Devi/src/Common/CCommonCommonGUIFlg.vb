' Holds five string settings for the common GUI: whether it is used, a save-check flag, a user
' transition flag, a title and a language. All five start as empty strings, so a new object holds
' no Nothing field and can be copied or compared immediately. Copy assigns the same string values
' to a new instance. Because .NET strings are immutable, sharing them still gives an independent
' copy. Equals compares the five strings in declaration order with String.Equals, which is ordinal
' and case-sensitive, and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 共通GUI情報格納クラス
    ''' </summary>
    Public Class CCommonCommonGUIFlg

#Region "共通GUI情報メンバー変数"
        '共通GUI使用区分
        Private myUsingCommonGui As String
        '設定登録区分
        Private myShowSaveCheck As String
        'ユーザー遷移区分
        Private myUserChecked As String
        '設定タイトル
        Private myTitle As String
        '設定言語
        Private myLanguage As String
#End Region

#Region "プロパティー"
        '共通GUI使用区分
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property
        '設定登録区分
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property
        'ユーザー遷移区分
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property
        '設定タイトル
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property
        '設定言語
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty strings rather than Nothing matter for Equals, which calls Equals on each of this
        ''' object's strings and would raise NullReferenceException on a Nothing field.
        ''' </summary>
        Public Sub New()
            myUsingCommonGui = ""
            myShowSaveCheck = ""
            myUserChecked = ""
            myTitle = ""
            myLanguage = ""
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim objClone As CCommonCommonGUIFlg

            ' Copying the values rather than the object means later setter calls on the clone
            ' never change this instance.
            objClone = New CCommonCommonGUIFlg
            objClone.UsingCommonGui = UsingCommonGui
            objClone.ShowSaveCheck = ShowSaveCheck
            objClone.UserChecked = UserChecked
            objClone.Title = Title
            objClone.Language = Language
            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            Dim objFrom As CCommonCommonGUIFlg

            ' Example: two objects that differ only in Title, "A" against "a", pass the first
            ' three checks and return False at the Title check.
            objFrom = CType(objInfo, CCommonCommonGUIFlg)
            '共通GUI使用区分比較
            If (Me.UsingCommonGui.Equals(objFrom.UsingCommonGui) = False) Then Return False
            '設定登録区分比較
            If (Me.ShowSaveCheck.Equals(objFrom.ShowSaveCheck) = False) Then Return False
            'ユーザー遷移区分比較
            If (Me.UserChecked.Equals(objFrom.UserChecked) = False) Then Return False
            '設定タイトル比較
            If (Me.Title.Equals(objFrom.Title) = False) Then Return False
            '設定言語比較
            If (Me.Language.Equals(objFrom.Language) = False) Then Return False
            objFrom = Nothing
            ' True only when all five strings are equal character for character.
            Return True
        End Function
    End Class
End Namespace
