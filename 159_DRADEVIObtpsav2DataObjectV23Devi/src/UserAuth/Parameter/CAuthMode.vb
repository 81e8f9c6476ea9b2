' Holds user-authentication mode settings as strings for XML serialisation, together with a nested
' server setting object. The Boolean-like settings are stored as text such as "True" or "False",
' and the XmlIgnore'd Is* properties convert to and from Boolean over those same fields, so both
' views stay in step. The constructor sets text defaults and creates the server setting so Copy
' and Equals can call into it, and IsAuthTypeServer checks the mode against the Server constant.
Namespace UserAuth.Parameter
    ''' <summary>ユーザー認証の認証モード設定情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CAuthMode

        ''' <summary>認証方式定義(None)</summary>
        ''' <remarks></remarks>
        Public Const AuthType_None As String = "None"

        ''' <summary>認証方式定義(Server)</summary>
        ''' <remarks></remarks>
        Public Const AuthType_Server As String = "Server"

        ''' <summary>認証方式定義(Device)</summary>
        ''' <remarks></remarks>
        Public Const AuthType_Device As String = "Device"

        ''' <summary>内部格納変数(AuthType)</summary>
        ''' <remarks></remarks>
        Private myAuthType As String

        ''' <summary>内部格納変数(ListOn)</summary>
        ''' <remarks></remarks>
        Private myListOn As String

        ''' <summary>内部格納変数(AssignedAuthUser)</summary>
        ''' <remarks></remarks>
        Private myAssignedAuthUser As String

        ''' <summary>内部格納変数(PublicUser)</summary>
        ''' <remarks></remarks>
        Private myPublicUser As String

        ''' <summary>内部格納変数(BoxAdmin)</summary>
        ''' <remarks></remarks>
        Private myBoxAdmin As String

        ''' <summary>内部格納変数(ServerSetting)</summary>
        ''' <remarks></remarks>
        Private myServerSetting As CServerSetting


        ''' <summary>プロパティ(AuthType)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthType() As String
            Set(ByVal value As String)
                ' Accepts any text; only the exact, case-sensitive "Server" makes IsAuthTypeServer
                ' return True, and the empty default matches none of the three constants.
                myAuthType = value
            End Set
            Get
                Return myAuthType
            End Get
        End Property

        ''' <summary>プロパティ(ListOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListOn() As String
            Set(ByVal value As String)
                ' Text set here must be readable by CBool for IsListOn to work, e.g. "True" or
                ' "False"; text such as "abc" makes IsListOn throw InvalidCastException.
                myListOn = value
            End Set
            Get
                Return myListOn
            End Get
        End Property

        ''' <summary>プロパティ(AssignedAuthUser)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AssignedAuthUser() As String
            Set(ByVal value As String)
                ' Kept as text with default "0"; unlike the other settings it has no Boolean view.
                myAssignedAuthUser = value
            End Set
            Get
                Return myAssignedAuthUser
            End Get
        End Property

        ''' <summary>プロパティ(PublicUser)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUser() As String
            Set(ByVal value As String)
                ' Same rule as ListOn: IsPublicUser reads this text through CBool.
                myPublicUser = value
            End Set
            Get
                Return myPublicUser
            End Get
        End Property

        ''' <summary>プロパティ(BoxAdmin)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAdmin() As String
            Set(ByVal value As String)
                ' Same rule as ListOn: IsBoxAdmin reads this text through CBool.
                myBoxAdmin = value
            End Set
            Get
                Return myBoxAdmin
            End Get
        End Property

        ''' <summary>プロパティ(ServerSetting)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerSetting() As CServerSetting
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
            Get
                Return myServerSetting
            End Get
        End Property

        '==========================================================================
        '---オリジナルメソッド
        '==========================================================================

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The three flags start as "False", so the Is* properties read False, and
            ' AssignedAuthUser starts as "0".
            myAuthType = ""
            myListOn = "False"
            myAssignedAuthUser = "0"
            myPublicUser = "False"
            myBoxAdmin = "False"

            ' Created here so Copy and Equals can call its methods; setting ServerSetting to
            ' Nothing later makes both throw.
            myServerSetting = New CServerSetting()

        End Sub

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthMode
            Dim wCAuthMode As CAuthMode
            wCAuthMode = New CAuthMode()
            With wCAuthMode
                .AuthType = Me.AuthType
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .PublicUser = Me.PublicUser
                .BoxAdmin = Me.BoxAdmin

                ' The nested setting is duplicated through its own Copy, while the string fields
                ' can be shared because strings are immutable.
                .ServerSetting = Me.ServerSetting.Copy()

            End With
            Return wCAuthMode
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean

            ' Passing Nothing throws NullReferenceException at the first member read, as does a
            ' Nothing string on this instance; the comparisons are ordinal and case-sensitive, so
            ' "false" and "False" differ here though both read as False through IsListOn.
            With objInfo
                If (Me.AuthType.Equals(.AuthType) = False) Then
                    Return False
                End If
                If (Me.ListOn.Equals(.ListOn) = False) Then
                    Return False
                End If
                If (Me.AssignedAuthUser.Equals(.AssignedAuthUser) = False) Then
                    Return False
                End If
                If (Me.PublicUser.Equals(.PublicUser) = False) Then
                    Return False
                End If
                If (Me.BoxAdmin.Equals(.BoxAdmin) = False) Then
                    Return False
                End If

                If (Me.ServerSetting.Equals(.ServerSetting) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' 認証モードが『認証サーバー』であるか返す
        ''' </summary>
        ''' <returns>認証モードが認証サーバーならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer() As Boolean
            ' Calling Equals on the constant means an AuthType of Nothing gives False instead of
            ' throwing; "server" in lower case also gives False.
            If CAuthMode.AuthType_Server.Equals(Me.AuthType) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>プロパティ(IsListOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the same spelling the constructor's defaults use,
                ' so the serialised text stays consistent.
                myListOn = CStr(value)
            End Set
            Get
                ' CBool parses the stored text; "False" gives False, and text it cannot read as a
                ' Boolean raises InvalidCastException.
                Return CBool(myListOn)
            End Get
        End Property

        ''' <summary>プロパティ(IsPublicUser)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Set(ByVal value As Boolean)
                ' Writes the same "True" or "False" text that the PublicUser property exposes to
                ' XML.
                myPublicUser = CStr(value)
            End Set
            Get
                Return CBool(myPublicUser)
            End Get
        End Property

        ''' <summary>プロパティ(IsBoxAdmin)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Set(ByVal value As Boolean)
                ' Writes the same "True" or "False" text that the BoxAdmin property exposes to
                ' XML.
                myBoxAdmin = CStr(value)
            End Set
            Get
                Return CBool(myBoxAdmin)
            End Get
        End Property

    End Class
End Namespace
