Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' No XmlType attribute, so XML uses the class name as the type name. PasswordEnable holds Boolean
''' text ("True"/"False"), not the "On"/"Off" the other classes use.
''' </summary>
Public Class CWebDavProxy

#Region "Member"
    Private myServerAddress As String 'サーバーアドレス
    Private myPortNo As String  'ポート番号
    Private myUserName As String    'ユーザー名
    Private myPassword As String    'パスワード
    Private myPasswordEnable As String  'パスワード入力の有無
#End Region

#Region "DataProperty"

    Public Property ServerAddress() As String
        Get
            Return Me.myServerAddress
        End Get
        Set(ByVal value As String)
            Me.myServerAddress = value
        End Set
    End Property

    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal value As String)
            Me.myPortNo = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return Me.myUserName
        End Get
        Set(ByVal value As String)
            Me.myUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me.myPassword
        End Get
        Set(ByVal value As String)
            Me.myPassword = value
        End Set
    End Property
    Public Property PasswordEnable() As String
        Get
            Return Me.myPasswordEnable
        End Get
        Set(ByVal value As String)
            Me.myPasswordEnable = value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
        'メンバの初期化
        Me.myServerAddress = ""
        ' The port is kept as text. "8080" is only the starting value, and nothing here
        ' range-checks it.
        Me.myPortNo = "8080"
        Me.myUserName = ""
        Me.myPassword = ""
        ' CStr(False) stores "False", which IsPasswordEnable reads back with CBool.
        Me.myPasswordEnable = CStr(False)

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' インスタンスを複製し返却する
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWebDavProxy
        'インスタンス生成
        Dim objCopy As New CWebDavProxy()

        With objCopy
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .UserName = Me.UserName
            .Password = Me.Password
            .PasswordEnable = Me.PasswordEnable
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"

    Public Function Equals(ByVal objInfo As CWebDavProxy) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CWebDavProxy = objInfo

        ' objInfo must not be Nothing. Password is compared whatever PasswordEnable says.
        If Me.ServerAddress.Equals(objComp.ServerAddress) = False Then
            Return False
        End If

        If Me.PortNo.Equals(objComp.PortNo) = False Then
            Return False
        End If

        If Me.UserName.Equals(objComp.UserName) = False Then
            Return False
        End If

        If Me.Password.Equals(objComp.Password) = False Then
            Return False
        End If

        If Me.PasswordEnable.Equals(objComp.PasswordEnable) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True

    End Function

#End Region

#Region "戻り値実装プロパティ"


    ''' <summary>
    ''' パスワード入力の有無
    ''' </summary>
    ''' <value>Boolean型</value>
    ''' <returns>Boolean型</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPasswordEnable() As Boolean
        Get
            ' CBool accepts "True"/"False" in any case, or numeric text. Text such as "" or "On"
            ' throws InvalidCastException.
            Return CBool(Me.myPasswordEnable)
        End Get
        Set(ByVal value As Boolean)
            Me.myPasswordEnable = CStr(value)
        End Set
    End Property

#End Region
End Class
End Namespace
