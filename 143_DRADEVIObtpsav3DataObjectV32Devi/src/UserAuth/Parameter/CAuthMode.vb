' Holds the print user-authentication mode as string properties that XML serialization reads and
' writes, plus a nested server setting object. Values that act as flags are kept as text such as
' "True"/"False" or "Enable"/"Disable". The Is* properties in the last region convert that same
' backing text to and from Boolean and are excluded from serialization, so the text and Boolean
' views share one field. Copy builds a new instance field by field, taking ServerSetting through
' its own Copy. Equals compares the same fields in the same order, so a field added to the class
' has to be added to both.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ユーザ認証設定(印刷)
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> Public Class CAuthMode

        ''' <summary>認証タイプ</summary>
        Private myAuthType As String = ""
        ''' <summary>
        ''' Free text. IsAuthTypeServer recognises only the exact, case-sensitive AuthType_Server
        ''' value among the constants below.
        ''' </summary>
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property

        ''' <summary>Setting of AuthType</summary>
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_MiddleServer As String = "MiddleServer"

        ''' <summary>リスト表示設定</summary>
        Private myListOn As String = "False"
        ''' <summary>
        ''' Stored as text so the XML carries "True" or "False"; IsListOn reads and writes this same
        ''' field as a Boolean.
        ''' </summary>
        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        ''' <summary>認証付与ユーザ</summary>
        Private myAssignedAuthUser As String = "0"
        ''' <summary>
        ''' Kept as text with a default of "0"; no Boolean or numeric view of it exists in this
        ''' class.
        ''' </summary>
        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property

        ''' <summary>公開ユーザ</summary>
        Private myPublicUser As String = "False"
        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>Setting of PublicUserDefaultLogin</summary>
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"
        ''' <summary>
        ''' Only PUDefaultLogin_Enable counts as on in IsPublicUserDefaultLogin; any other text
        ''' reads as off.
        ''' </summary>
        Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
        Public Property PublicUserDefaultLogin() As String
            Get
                Return myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                myPublicUserDefaultLogin = value
            End Set
        End Property

        ''' <summary>ボックス管理者</summary>
        Private myBoxAdmin As String = "False"
        Public Property BoxAdmin() As String
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As String)
                myBoxAdmin = value
            End Set
        End Property

        ''' <summary>サーバーの使用例の情報</summary>
        Private myServerSetting As New CServerSetting
        ''' <summary>
        ''' Created together with the instance because Copy and Equals call its members directly, so
        ''' it must not be Nothing when either runs.
        ''' </summary>
        Public Property ServerSetting() As CServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     クラスの新しいインスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Sub New()
            ' --- Do Nothing -----------------
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスの複製を生成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Function Copy() As CAuthMode
            ' Strings are immutable, so assigning them shares no mutable state. Only ServerSetting
            ' is taken through its own Copy, so the clone does not hold this instance's
            ' ServerSetting reference.
            Dim objInfo As New CAuthMode()

            With objInfo
                .AuthType = AuthType
                .ListOn = ListOn
                .AssignedAuthUser = AssignedAuthUser
                .PublicUser = PublicUser
                .PublicUserDefaultLogin = PublicUserDefaultLogin
                .BoxAdmin = BoxAdmin
                .ServerSetting = ServerSetting.Copy
            End With

            Return objInfo
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスが持つすべてのプロパティの値が等しいかを比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>True  :すべてのプロパティの値が等しい
        '''          False :少なくともひとつのプロパティの値が異なる</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean
            ' Each field is compared with String.Equals, which is ordinal and case-sensitive, so
            ' "true" and "True" differ, and the method returns at the first mismatch. objInfo must
            ' not be Nothing, because the With block reads its members directly.
            With objInfo
                If Not AuthType.Equals(.AuthType) Then Return False
                If Not ListOn.Equals(.ListOn) Then Return False
                If Not AssignedAuthUser.Equals(.AssignedAuthUser) Then Return False
                If Not PublicUser.Equals(.PublicUser) Then Return False
                If Not PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then Return False
                If Not BoxAdmin.Equals(.BoxAdmin) Then Return False
                If Not ServerSetting.Equals(.ServerSetting) Then Return False
            End With
            Return True
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     認証タイプのタイプがサーバーであるかを示す
        ''' </summary>
        ''' <returns>認証タイプのタイプ　True(Server)</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Overloads Function IsAuthTypeServer() As Boolean
            ' The constant is the receiver, so a Nothing AuthType gives False instead of throwing;
            ' "server" in lower case also gives False.
            If AuthType_Server.Equals(AuthType) Then
                Return True
            End If
            Return False
        End Function


#Region "Enable TrueFalse"

        ''' <summary>
        ''' The getter relies on implicit String-to-Boolean conversion: "True" gives True, "False"
        ''' gives False, numeric text converts by value, and other text throws InvalidCastException.
        ''' The setter writes the Boolean back as "True" or "False", so a round trip keeps the XML
        ''' form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                Return myListOn
            End Get
            Set(ByVal value As Boolean)
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsListOn, applied to the PublicUser field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsListOn, applied to the BoxAdmin field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' Unlike the other Is* properties, this one compares against a named constant, so
                ' the getter never throws: "Enable" gives True and every other value gives False.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two named constants, so after any set the field holds "Enable"
                ' or "Disable".
                If value Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
