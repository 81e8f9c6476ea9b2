' Holds an optional set of credentials for search attribute authentication: an On/Off switch, a
' user name and a password, all stored as strings and starting as Off with empty user and
' password. Copy makes an independent instance by copying the three strings, Equals compares them
' as exact text, and IsEnable turns the switch into a Boolean.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    Public Class CSearchAttributeAuth

#Region "const"
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "メンバー"
        Private myEnable As String
        Private myUser As String
        Private myPassword As String

#End Region

#Region "プロパティ"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Password is a public property without XmlIgnore, so it is serialized and copied like the
        ''' other two fields.
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

#End Region

#Region "メソッド"
#Region "コンストラクタ"
        Public Sub New()
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""

        End Sub
#End Region

#Region "オブジェクト複製"
        Public Function Copy() As CSearchAttributeAuth

            Copy = New CSearchAttributeAuth
            With Copy
                .Enable = Me.Enable
                .User = Me.User
                .Password = Me.Password
            End With
        End Function
#End Region

#Region "オブジェクト比較"
        ''' <summary>
        ''' All three fields compare case-sensitively, Enable included, though IsEnable ignores
        ''' case: Enable on against On makes Equals False while both objects read IsEnable True.
        ''' objInfo and each field here must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.User.Equals(.User) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region
#End Region

#Region "補助プロパティ"
        ' ====================================================
        ' 補助プロパティ
        ' ====================================================
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty text is rewritten to Off in place, so reading this changes what
                ' Enable returns.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Comparison is on upper-cased text, so on, ON and On all count as enabled;
                ' ToUpper uses the current culture.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
