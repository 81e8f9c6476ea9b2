' Describes one entry in a list of authentication servers: its position number, whether it is
' registered, its type, and one parameter object for each kind of server. All three parameter
' objects (Active Directory, NTLM, LDAP) are kept at once, whichever type is selected. EditFlag
' tracks the row's editing state, and IsEntry, IsEdited, IsError, IsDeleted and IsExist classify
' that flag. IsDefault and IsAlternateServer compare the string Index numerically with a given
' server number. WhatIsMyServerType maps the type string to the shared AuthServerType enum.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>Serverパラメータの認証設定を管理するクラスです。</summary>
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>Active Directory認証を行います。</summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>NTLMを行います。</summary>
        Public Const ServerType_Ntlm As String = "Ntlm"

        ''' <summary>NTLMv2を行います。</summary>
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>LDAP認証を行います。</summary>
        Public Const ServerType_Ldap As String = "Ldap"

        ''' <summary>認証サーバ順番を取得/設定します。</summary>
        Private myIndex As String = "1"

        ''' <summary>認証サーバ順番を取得/設定します。</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property


        ''' <summary>認証サーバの登録有無を取得/設定します。</summary>
        Private myEntry As String = Boolean.FalseString
        ''' <summary>
        ''' Entry is the serialized form of the registered flag and holds a Boolean string, "False"
        ''' by default.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>Entry文字列をBool型で取得/設定します。</summary>
        <XmlIgnore()>
        Public Property IsEntryInfo() As Boolean
            Get
                ' The string is converted to Boolean implicitly, so "True" and "False" work in any
                ' letter case, while any other text makes the conversion throw. The setter stores
                ' the Boolean converted to a string, i.e. "True" or "False".
                Return Me.myEntry
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = Value
            End Set
        End Property

        ''' <summary>認証サーバ名称を取得/設定します。</summary>
        Private myServerName As String = ""
        ''' <summary>
        ''' XmlIgnore keeps the name out of the serialized output, so ServerName is empty after an
        ''' XML round trip; Copy and Equals still include it.
        ''' </summary>
        <XmlIgnore()>
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property

        ''' <summary>認証サーバ種別を取得/設定します。</summary>
        Private myServerType As String = ServerType_ActiveDirectory
        ''' <summary>
        ''' Meant to hold one of the four ServerType_ constants, which are the only values
        ''' WhatIsMyServerType recognizes.
        ''' </summary>
        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal Value As String)
                Me.myServerType = Value
            End Set
        End Property

        ''' <summary>AcriveDirectory認証パラメータの取得/設定します。</summary>
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo()
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return Me.myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                Me.myActiveDirectoryInfo = Value
            End Set
        End Property

        ''' <summary>NTLM認証パラメータの取得/設定します。</summary>
        Private myNtlmInfo As New CNtlmInfo()
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return Me.myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                Me.myNtlmInfo = Value
            End Set
        End Property

        ''' <summary>LDAP認証サーバパラメータの取得/設定します。</summary>
        Private myLdapServerInfo As New CLdapServerInfo()
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return Me.myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                Me.myLdapServerInfo = Value
            End Set
        End Property

        ''' <summary>状態を管理します。</summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property


        ''' <summary>コンストラクタです。</summary>
        Public Sub New()
        End Sub

        ''' <summary>指定されたCAuthenticationServerInfoのコピーを生成します。</summary>
        ''' <returns>CAuthenticationServerInfoのコピー</returns>
        Public Function Copy() As CAuthenticationServerInfo
            ' The nested parameter objects are cloned through their own Copy methods, so the copy
            ' shares none of them; EditFlag is an enum and is copied by value.
            Dim objNew As New CAuthenticationServerInfo

            With objNew
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                .EditFlag = Me.EditFlag
            End With

            Return objNew
        End Function
        ''' <summary>オブジェクトの内容が等しいか判別します。</summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>true:等しい false:異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Unlike Copy, this leaves EditFlag out of the comparison, so two entries with the
            ' same data but different edit states are equal. objInfo must not be Nothing.
            With objInfo '微妙なやり方だが、これで自動的に記述できそうだ。
                If Me.Index.Equals(.Index) = False Then Return False
                ' Upper-casing both sides makes Boolean strings that differ only in case, such as
                ' "true" and "True", match.
                If Me.Entry.ToUpper().Equals(.Entry.ToUpper()) = False Then Return False
                If Me.ServerName.Equals(.ServerName) = False Then Return False
                If Me.ServerType.Equals(.ServerType) = False Then Return False
                ' All three parameter objects are compared, even though only one matches
                ' ServerType.
                If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
                If Me.NtlmInfo.Equals(.NtlmInfo) = False Then Return False
                If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>登録状態かどうか判断します。</summary>
        ''' <returns>登録状態かどうか</returns>
        Public Function IsEntry() As Boolean
            ' Registered counts as registered but not as edited, Deleted counts as edited but not
            ' as registered, and NotRegistered falls into neither.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                Device.Common.CEnumDefine.EEditFlag.Appended, _
                Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>変更状態かどうか判断します。</summary>
        ''' <returns>変更状態かどうか</returns>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                Device.Common.CEnumDefine.EEditFlag.Appended, _
                Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>エラー状態かどうか判断します。</summary>
        ''' <returns>エラー状態かどうか</returns>
        Public Function IsError() As Boolean
            ' Both error kinds count here, including the duplicate error.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>削除チェック状態かどうか判断します。</summary>
        ''' <returns>削除チェック状態かどうか</returns>
        Public Function IsDeleted() As Boolean

            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean

            ' Or evaluates both calls. The result is True for registered, modified, appended or
            ' error rows, and False for NotRegistered or Deleted ones.
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>現在の認証サーバがデフォルトであるかを判定します。</summary>
        ''' <param name="strDefaultNo">デフォルト認証サーバ番号</param>
        ''' <returns>真：デフォルト認証サーバ、偽：デフォルト認証サーバでない</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both values must pass IsNumeric before CInt, so a non-numeric Index or argument
            ' returns False instead of throwing. The comparison is numeric, so "01" equals "1".
            If Not IsNumeric(Me.myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False

            If CInt(Me.myIndex) = CInt(strDefaultNo) Then Return True
            Return False

        End Function

        ''' <summary>現在の認証サーバが代替認証サーバであるかを判定します。</summary>
        ''' <param name="strAlternateServerNumber">代替認証サーバ番号</param>
        ''' <returns>真：代替認証サーバ、偽：代替認証サーバでない</returns>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean

            ' Uses the same numeric comparison as IsDefault, here against the alternate server
            ' number.
            If Not IsNumeric(Me.myIndex) Then Return False
            If Not IsNumeric(strAlternateServerNumber) Then Return False

            If CInt(Me.myIndex) = CInt(strAlternateServerNumber) Then Return True
            Return False

        End Function


        ''' <summary>現在の認証サーバがどのサーバタイプかを調べます</summary>
        ''' <returns>現在のサーバタイプ</returns>
        Public Function WhatIsMyServerType() As Device.Common.CEnumDefine.AuthServerType
            ' The match is case-sensitive on the exact constant strings. Any other value leaves
            ' the Select without a Return, so the function yields the enum's default value of
            ' zero.
            Select Case Me.myServerType
                Case ServerType_ActiveDirectory
                    Return Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return Device.Common.CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return Device.Common.CEnumDefine.AuthServerType.Ldap
            End Select
        End Function
        ''' <summary>新規登録を行う場合のデフォルト値を設定します。</summary>
        Public Sub SetDefault()
            ' Resets the data to the defaults for a new registration but leaves Index and EditFlag
            ' untouched, so the entry keeps its position and edit state.
            Me.myEntry = Boolean.FalseString
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo()
            Me.myNtlmInfo = New CNtlmInfo()
            Me.myLdapServerInfo = New CLdapServerInfo()
        End Sub
    End Class

End Namespace
