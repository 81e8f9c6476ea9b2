' Holds an on/off switch plus a user name and password, all as strings, with a Copy and an Equals
' that cover all three fields. Enable is stored as text, and IsEnable gives a Boolean view of it
' that XML serialization skips.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace UserAuth.Parameter


    '****************************************************************************
    '** CLASS DEFINITION
    '****************************************************************************

    Public Class CSearchAttributeAuth

        ''' <summary>
        ''' With no access modifier, a class-level Const is Private, so outside code cannot use
        ''' these names. IsEnable compares against "On" without regard to case.
        ''' </summary>
        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

#Region "Enum"

#End Region

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As String)
                Me.myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

#Region "MEMBER VARIABLES"
        '有効・無効
        Private myEnable As String = COMMON_OFF
        'ユーザー名
        Private myUser As String = ""
        'パスワード
        Private myPassword As String = ""
#End Region

        '-------------------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '
        ' 返値 : なし
        '
        ' 機能説明 : SearchAttributeAuth情報とする情報
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Sub New()

        End Sub

        '-------------------------------------------------------------------------------
        ' 機能 : SearchAttributeAuthクラスの内容をコピー
        '
        ' 返値 : コピーしたSearchAttributeAuth 情報
        '
        ' 機能説明 : SearchAttributeAuthクラスのメンバ変数の内容をコピーし、
        '           戻り値として返す
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Function Copy() As CSearchAttributeAuth

            ' All three fields are strings, so member-by-member assignment produces a copy that
            ' shares no mutable state.
            Dim CpSearchAttributeAuthInfo As New CSearchAttributeAuth
            With CpSearchAttributeAuthInfo
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With
            Return CpSearchAttributeAuthInfo

        End Function

        '-------------------------------------------------------------------------------
        ' 機能 : SearchAttributeAuth情報比較
        '
        ' 返値 : 同一(true),違いあり(false)
        '
        ' 機能説明 : 設定された比較対象とメンバ変数の内容を比較します。
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            ' Password is compared as well, using case-sensitive String.Equals like the other
            ' fields. objInfo and this instance's values must not be Nothing, while a Nothing on
            ' the argument's side counts as a difference.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An unset Enable is turned into "Off" on read, so after this getter runs, Enable
                ' returns "Off" instead of Nothing or an empty string.
                If Me.myEnable Is Nothing OrElse myEnable.Length = 0 Then Me.myEnable = COMMON_OFF

                ' Both sides are upper-cased, so "on", "On" and "ON" all read as True; anything
                ' else, such as "Yes", reads as False.
                If Me.myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
