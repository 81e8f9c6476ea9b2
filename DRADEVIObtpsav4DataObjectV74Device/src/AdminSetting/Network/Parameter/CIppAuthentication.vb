' Holds IPP authentication settings as strings for XML serialization: an enable flag, an
' authentication type, a user name, a password, a realm and a password-enable flag. Copy
' duplicates every field and Equals compares all of them in order. Two properties excluded from
' XML, IsEnable and IsPasswordEnable, expose the two flags as Booleans by converting the texts
' "True" and "False".
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' IPP認証要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIppAuthentication

#Region "メンバ変数"

        Private myEnable As String
        Private myAuthenticationType As String
        Private myUserName As String
        Private myPassword As String
        Private myRealm As String
        Private myPasswordEnable As String

#End Region 'メンバ変数

#Region "定数"

        ''' <summary>
        ''' Values meant for AuthenticationType; the setter stores any text without checking it
        ''' against these.
        ''' </summary>
        Public Const IppAuthType_RequestUserName As String = "RequestUserName"
        Public Const IppAuthType_Basic As String = "Basic"
        Public Const IppAuthType_Digest As String = "Digest"

#End Region '定数

#Region "プロパティ"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property


        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal Value As String)
                myRealm = Value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property


#End Region 'プロパティ

#Region "コンストラクタ"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both flags start as "False" so that the CBool conversions in IsEnable and
            ' IsPasswordEnable succeed on a new object.
            myEnable = False.ToString
            myAuthenticationType = IppAuthType_RequestUserName
            myUserName = ""
            myPassword = ""
            myRealm = ""
            ' Assigning the Boolean False to this string field converts it implicitly to "False",
            ' the same text that False.ToString produces above.
            myPasswordEnable = False
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIppAuthentication
            ' Copying the string references yields an independent object because strings are
            ' immutable.
            Dim objInfo As New CIppAuthentication()
            With objInfo
                .Enable = Enable
                .AuthenticationType = AuthenticationType
                .UserName = UserName
                .Password = Password
                .Realm = Realm
                .PasswordEnable = PasswordEnable

            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIppAuthentication) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so
            ' "false" and "False" differ here even though CBool reads both as False.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                ' Password is part of the comparison, so two objects that differ only in their
                ' password are unequal.
                If Not Password.Equals(.Password) Then Return False
                If Not Realm.Equals(.Realm) Then Return False
                If Not PasswordEnable.Equals(.PasswordEnable) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Enable must hold text that CBool can parse, such as "True", "False" or a number;
                ' any other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", which are texts the getter reads back.
                myPasswordEnable = CType(Value, String)
            End Set
        End Property


    End Class 'CIppAuthentication

End Namespace
