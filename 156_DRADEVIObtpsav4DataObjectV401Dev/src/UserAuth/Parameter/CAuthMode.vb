' Holds a device's authentication mode settings as strings for XmlSerializer, with typed Boolean
' views over several of them. Each flag lives once, in a string field serialized through its
' String property; the Is* properties convert to and from that same field and carry XmlIgnore so
' the value is not written twice. Copy and Equals cover every serialized member and hand
' ServerSetting to its own Copy and Equals. Equals compares the True/False flags through their
' Boolean views, so different spellings that convert to the same Boolean count as equal.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    <XmlType("AuthMode")> _
    Public Class CAuthMode

#Region "変数"
        '------------------------------------------------------------------------------------------------
        ' --- 定数
        Public Const AuthType_None As String = "None"
        ''' <summary>
        ''' Values AuthType is expected to hold; within this class only AuthType_Server is tested,
        ''' by IsAuthTypeServer, and a new object starts with an empty AuthType.
        ''' </summary>
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_MiddleServer As String = "MiddleServer"

        ''' <summary>
        ''' The two strings IsPublicUserDefaultLogin writes; when reading, anything other than
        ''' exactly "Enable" counts as False.
        ''' </summary>
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        '------------------------------------------------------------------------------------------------
        ' --- メンバー変数（XmlSerialize対象）
        Private myAuthType As String = "" ' 認証モード
        ''' <summary>
        ''' Must stay text that VB can convert to Boolean, such as "True", "False" or a number,
        ''' because IsListOn and Equals convert it and other text throws InvalidCastException. The
        ''' same holds for myPublicUser and myBoxAdmin.
        ''' </summary>
        Private myListOn As String = "False" ' 認証機能管理リストオプション(True:有効,  False:無効)
        ''' <summary>
        ''' Kept as text and compared as exact strings in Equals, so "0" and "00" count as
        ''' different.
        ''' </summary>
        Private myAssignedAuthUser As String = "0"        ' 仮面ユーザー数
        Private myPublicUser As String = "False"      ' パブリックユーザー(True:ON, False:OFF)
        Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
        Private myBoxAdmin As String = "False"      ' ボックス管理者(True, False)
        ''' <summary>
        ''' Created up front so Copy and Equals can call into it without a Nothing check.
        ''' </summary>
        Private myServerSetting As New CServerSetting()     '  現在設定
        ''' <summary>
        ''' Starts empty, and IsEnableHomeAddress only ever writes "On" or "Off"; "" and "Off" both
        ''' read as False there but are unequal in Equals. The same holds for mySendAddressLimit.
        ''' </summary>
        Private myEnableHomeAddress As String = ""          ' Home address 設定
        Private mySendAddressLimit As String = ""           ' 宛先制限

        '------------------------------------------------------------------------------------------------
        ' --- プロパティー
#End Region

#Region "プロパティー"
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property

        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property

        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        Public Property PublicUserDefaultLogin() As String
            Get
                Return myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                myPublicUserDefaultLogin = value
            End Set
        End Property

        Public Property BoxAdmin() As String
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As String)
                myBoxAdmin = value
            End Set
        End Property


        Public Property ServerSetting() As CServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
        End Property

        Public Property EnableHomeAddress() As String
            Get
                Return myEnableHomeAddress
            End Get
            Set(ByVal value As String)
                myEnableHomeAddress = value
            End Set
        End Property

        Public Property SendAddressLimit() As String
            Get
                Return mySendAddressLimit
            End Get
            Set(ByVal value As String)
                mySendAddressLimit = value
            End Set
        End Property
#End Region

        '------------------------------------------------------------------------------------------------
        ' --- コンストラクタ
        Public Sub New()

        End Sub

#Region "メソッド"
        '------------------------------------------------------------------------------------------------
        ' --- メソッド
        ' コピー
        Public Function Copy() As CAuthMode

            ' Strings are assigned directly since they are immutable; only ServerSetting needs its
            ' own Copy to keep the two objects independent.
            Dim objInfo As New CAuthMode()
            With objInfo
                .AuthType = Me.AuthType
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .BoxAdmin = Me.BoxAdmin
                .ServerSetting = Me.ServerSetting.Copy()
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
            End With

            Return objInfo

        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CAuthMode) As Boolean

            With objInfo
                ' Stops at the first difference; objInfo must not be Nothing.
                If Me.AuthType.Equals(.AuthType) = False Then
                    Return False
                End If
                ' Compares converted Booleans, not raw text: ListOn "1" on one side and "True" on
                ' the other both convert to True and count as equal, while text that cannot
                ' convert throws here.
                If Me.IsListOn.Equals(.IsListOn) = False Then
                    Return False
                End If
                If Me.AssignedAuthUser.Equals(.AssignedAuthUser) = False Then
                    Return False
                End If
                If Me.IsPublicUser.Equals(.IsPublicUser) = False Then
                    Return False
                End If
                If Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) = False Then
                    Return False
                End If
                If Me.IsBoxAdmin.Equals(.IsBoxAdmin) = False Then ' ボックス管理者を持っているか？
                    Return False
                End If
                If Me.ServerSetting.Equals(.ServerSetting) = False Then
                    Return False
                End If
                If Me.EnableHomeAddress.Equals(.EnableHomeAddress) = False Then
                    Return False
                End If
                If Me.SendAddressLimit.Equals(.SendAddressLimit) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


        Public Function IsAuthTypeServer() As Boolean
            ' Calling Equals on the constant instead of on AuthType means a Nothing AuthType
            ' yields False rather than throwing; the match is ordinal and case-sensitive, so
            ' "server" does not count.
            If AuthType_Server.Equals(Me.AuthType) = True Then
                Return True
            End If
            Return False
        End Function


        '------------------------------------------------------------------------------------------------
        ' --- プロパティー
        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' VB's Boolean conversion accepts "True"/"False" and numeric text ("0" is False,
                ' any other number True). The setter always writes back "True" or "False".
                Return CType(myListOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myListOn = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return CType(myPublicUser, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return CType(myBoxAdmin, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = CType(value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' VB's = string comparison, so only exactly "Enable" reads as True; the Disable
                ' default, an empty string or any other text reads as False.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Anything but exactly "On", including the initial empty string, reads as False.
                If myEnableHomeAddress = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnableHomeAddress = "On"
                Else
                    myEnableHomeAddress = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                If mySendAddressLimit = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Goes through the SendAddressLimit property rather than the field; that
                    ' setter only stores the value, so the effect is the same.
                    SendAddressLimit = "On"
                Else
                    SendAddressLimit = "Off"
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
