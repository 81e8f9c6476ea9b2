' Holds a single track-type string and offers two derived views of it for user authentication. The
' string is one of the TrackType_ constants or empty. IsWithUserAuthentication reads it as a
' Boolean. CanWithUserAuthentication reads it as the text "True", "False" or "UserSelect". Both
' derived properties are XmlIgnore, so only TrackType is written to XML. Both setters turn every
' off state into AccountPassword, so writing through them replaces a stored None or Password.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>本体設定項目の制限でのID管理欄指定値を表すオブジェクト</summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="TrackMode")> _
    Public Class CTrackMode

#Region "メンバー変数の宣言"

        Private myTrackType As String

#End Region

#Region "定数の宣言"
        ''' <summary>本体設定項目の制限でのID管理欄への指定で使用する、制限なしであることを表す値</summary>
        Public Const TrackType_None As String = "None"
        ''' <summary>本体設定項目の制限でのID管理欄への指定で使用する、ユーザー番号とパスワードをセットで利用する場合、または未指定であることを表す値</summary>
        Public Const TrackType_AccountPassword As String = "AccountPassword"
        ''' <summary>本体設定項目の制限でのID管理欄への指定で使用する、パスワードのみを利用することを表す値</summary>
        Public Const TrackType_Password As String = "Password"
        ''' <summary>本体設定項目の制限でのID管理欄への指定で使用する、「ログインなしカウント確認あり」であることを表す値</summary>
        Public Const TrackType_OnWithUserAuthentication As String = "OnWithUserAuthentication"
        ''' <summary>本体設定項目の制限でのID管理欄への指定で使用する、「ログインなしカウント確認なし」であることを表す値</summary>
        Public Const TrackType_UserSelect As String = "UserSelect"
#End Region

#Region "プロパティの宣言"
        ''' <summary>本体設定項目の制限でのID管理欄への指定値</summary>
        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal value As String)
                myTrackType = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Starts empty, and an empty type reads as off through both derived properties.
            myTrackType = ""       '本体設定項目の制限でのID管理欄への指定値
        End Sub
#End Region

#Region "メソッドの定義"
        ''' <summary>データのコピーを作成します</summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CTrackMode
            Dim objInfo As CTrackMode
            objInfo = New CTrackMode
            With objInfo
                .TrackType = Me.TrackType
            End With
            Return objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackMode) As Boolean
            With objInfo
                ' Compares with ordinal, case-sensitive String.Equals. objInfo must not be
                ' Nothing, and a Nothing TrackType on this object throws.
                If Not Me.TrackType.Equals(.TrackType) Then Return False
            End With
            Return True
        End Function

        ''' <summary>ユーザー認証は有効であるかを確認/設定する</summary>
        ''' <value>指定時：オンまたはオン（ログインなしカウント確認なし）にユーザー認証は有効ならTrue</value>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWithUserAuthentication() As Boolean
            Get
                ' Only OnWithUserAuthentication and UserSelect count as on. None, Password,
                ' AccountPassword, "" and any other string read False.
                If myTrackType = TrackType_OnWithUserAuthentication OrElse _
                   myTrackType = TrackType_UserSelect Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True always stores OnWithUserAuthentication, never UserSelect. False stores
                ' AccountPassword even when the value was None or Password before.
                If value Then
                    ' オン（ログインなしカウント確認あり）
                    myTrackType = TrackType_OnWithUserAuthentication
                Else
                    ' オフ
                    myTrackType = TrackType_AccountPassword
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter map in both directions: "True" to and from
        ''' OnWithUserAuthentication, "UserSelect" to and from UserSelect, and "False" to and from
        ''' AccountPassword. Every other stored type, including "", reads "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property CanWithUserAuthentication() As String
            Get
                If myTrackType = TrackType_OnWithUserAuthentication Then
                    ' オン（ログインなしカウント確認あり）
                    Return Boolean.TrueString
                ElseIf myTrackType = TrackType_UserSelect Then
                    ' オン（ログインなしカウント確認なし）
                    Return CTrackMode.TrackType_UserSelect
                Else
                    ' オフ
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal value As String)
                Dim bValue As Boolean
                bValue = False
                ' Boolean.TryParse ignores case and surrounding white space, so "true" and " False
                ' " both take this branch. bValue receives the parsed result.
                If Boolean.TryParse(value, bValue) Then
                    ' Boolean に変換出来た場合には、旧仕様で保存されたＸＭＬファイルから呼ばれた想定
                    If bValue Then
                        ' オン（ログインなしカウント確認あり）
                        myTrackType = TrackType_OnWithUserAuthentication
                    Else
                        ' オフ
                        myTrackType = TrackType_AccountPassword
                    End If
                Else
                    ' The match is exact and case-sensitive, so "userselect" and unknown text such
                    ' as "None" fall to AccountPassword. value must not be Nothing: TryParse fails
                    ' on Nothing and this call then throws.
                    If value.Equals(CTrackMode.TrackType_UserSelect) Then
                        ' オン（ログインなしカウント確認なし）
                        myTrackType = TrackType_UserSelect
                    Else
                        ' オフ
                        myTrackType = TrackType_AccountPassword
                    End If
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
