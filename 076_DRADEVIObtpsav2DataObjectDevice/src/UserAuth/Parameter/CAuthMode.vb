' Describes the device's authentication control: the authentication type in use, several on/off
' options kept as text, an assigned-user value and a server settings object. Three constants name
' the recognised AuthType values, and IsAuthTypeServer tests against one of them. Copy and Equals
' walk every field and delegate ServerSetting to its own Copy and Equals. IsListOn, IsPublicUser
' and IsBoxAdmin expose the text options as Booleans for code, while XML keeps the text form.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Component

Namespace UserAuth.Parameter
''' <summary>
''' 認証制御価値
''' </summary>
<XmlTypeAttribute(Namespace := "DataObject.Device.UserAuth.Parameter") > _
Public Class CAuthMode
    ''' <summary>
    ''' 認証制御情報 定番
    ''' </summary>
    Public Const AuthType_None As String = "None"
    ''' <summary>
    ''' AuthType is tested against these constants with ordinal, case-sensitive equality, so
    ''' "server" is not treated as Server.
    ''' </summary>
    Public Const AuthType_Server As String = "Server"
    Public Const AuthType_Device As String = "Device"

    ''' <summary>
    ''' 認証制御情報 メンバー
    ''' </summary>
    Private myAuthType As String
    Private myListOn As String
    Private myAssignedAuthUser As String
    Private myPublicUser As String
    Private myBoxAdmin As String
    Private myServerSetting As CServerSetting


    ''' <summary>
    ''' 使用認証オプション
    ''' </summary>
    Public Property AuthType() As String
        Set(ByVal value As String)
            myAuthType = value
        End Set
        Get
            Return myAuthType
        End Get
    End Property

    ''' <summary>
    ''' 一覧表示
    ''' </summary>
    Public Property ListOn() As String
        Set(ByVal value As String)
            myListOn = value
        End Set
        Get
            Return myListOn
        End Get
    End Property

    ''' <summary>
    ''' Assigned Authorized User
    ''' </summary>
    Public Property AssignedAuthUser() As String
        Set(ByVal Value As String)
            myAssignedAuthUser = Value
        End Set
        Get
            Return myAssignedAuthUser
        End Get
    End Property

    ''' <summary>
    ''' Public User
    ''' </summary>
    Public Property PublicUser() As String
        Set(ByVal Value As String)
            myPublicUser = Value
        End Set
        Get
            Return myPublicUser
        End Get
    End Property

    ''' <summary>
    ''' Box Admin
    ''' </summary>
    Public Property BoxAdmin() As String
        Set(ByVal Value As String)
            myBoxAdmin = Value
        End Set
        Get
            Return myBoxAdmin
        End Get
    End Property

    ''' <summary>
    ''' Server Setting
    ''' </summary>
    Public Property ServerSetting() As CServerSetting
        Set(ByVal Value As CServerSetting)
            myServerSetting = Value
        End Set
        Get
            Return myServerSetting
        End Get
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' A new object starts with an empty AuthType, which matches none of the constants, so
        ' IsAuthTypeServer stays False until a type is set. Every field is non-Nothing here, which
        ' Equals relies on.
        myAuthType = ""
        myListOn = "False"
        myAssignedAuthUser = "0"
        myPublicUser = "False"
        myBoxAdmin = "False"
        myServerSetting = New CServerSetting()
    End Sub

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    Public Function Copy() As CAuthMode
        Dim newObj As New CAuthMode

        With newObj
            .AuthType = Me.AuthType
            .ListOn = Me.ListOn
            .AssignedAuthUser = Me.AssignedAuthUser
            .PublicUser = Me.PublicUser
            .BoxAdmin = Me.BoxAdmin
            ' ServerSetting is duplicated through its own Copy, so the copy does not share it. The
            ' string fields are immutable and can be shared.
            .ServerSetting = Me.ServerSetting.Copy()
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>True:一致、False:不一致</returns>
    Public Function Equals(ByVal objInfo As CAuthMode) As Boolean

        ' objInfo must not be Nothing. Fields are checked in order and the method returns False at
        ' the first difference, with ServerSetting compared last.
        With objInfo
            If Not Me.AuthType.Equals(.AuthType) Then
                Equals = False
                Return Equals
            End If
            If Not Me.ListOn.Equals(.ListOn) Then
                Equals = False
                Return Equals
            End If
            If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
                Equals = False
                Return Equals
            End If
            If Not Me.PublicUser.Equals(.PublicUser) Then
                Equals = False
                Return Equals
            End If
            If Not Me.BoxAdmin.Equals(.BoxAdmin) Then
                Equals = False
                Return Equals
            End If
            If Not Me.ServerSetting.Equals(.ServerSetting) Then
                Equals = False
                Return Equals
            End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' AuthType is Server?
    ''' </summary>
    Public Function IsAuthTypeServer() As Boolean
        ' The constant is the receiver here, so an AuthType of Nothing gives False instead of
        ' throwing.
        If AuthType_Server.Equals(AuthType) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' 一覧表示確認
    ''' </summary>
    ''' <returns>一覧表示有効の場合はTrue、無効の場合はFalse</returns>
    <XmlIgnore()> _
    Public Property IsListOn() As Boolean
        Set(ByVal value As Boolean)
            ' Assigning True stores the text "True" in the same field that the serialized ListOn
            ' property exposes.
            myListOn = value
        End Set
        Get
            ' Converted from the stored text on each read, so the default "False" reads as False.
            Return myListOn
        End Get
    End Property

    ''' <summary>
    ''' Public User確認
    ''' </summary>
    ''' <returns>有効の場合はTrue、無効の場合はFalse</returns>
    <XmlIgnore()> _
    Public Property IsPublicUser() As Boolean
        Set(ByVal value As Boolean)
            ' Writes the Boolean's text form into the field behind PublicUser.
            myPublicUser = value
        End Set
        Get
            Return myPublicUser
        End Get
    End Property

    ''' <summary>
    ''' Box Admin確認
    ''' </summary>
    ''' <returns>有効の場合はTrue、無効の場合はFalse</returns>
    <XmlIgnore()> _
    Public Property IsBoxAdmin() As Boolean
        Set(ByVal value As Boolean)
            myBoxAdmin = value
        End Set
        Get
            ' Converted from the stored text on each read, so the default "False" reads as False.
            Return myBoxAdmin
        End Get
    End Property
End Class
End Namespace
