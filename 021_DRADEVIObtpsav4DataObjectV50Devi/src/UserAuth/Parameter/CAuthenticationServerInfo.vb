' Describes one authentication-server slot. It has an index, an entry flag stored as text, a name,
' a server-type string and four per-type detail objects, and all four detail objects exist
' whatever the type. EditFlag records the edit state; IsEntry, IsEdited, IsError and IsDeleted
' each test it against a fixed list of values, and IsExist combines two of them. Copy clones every
' member, taking the detail objects through their own Copy, and Equals compares every member
' except EditFlag. WhatIsMyServerType maps the type string to CEnumDefine.AuthServerType,
' IsDefault compares the index as a number, and SetDefault clears the slot's content but keeps
' Index and EditFlag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace UserAuth.Parameter

    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        '-----------------------------------------------------------------
        '   定数定義
        '-----------------------------------------------------------------
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"   '認証サーバー 種類 Active Directory
        Public Const ServerType_Ntlm As String = "Ntlm"                         '認証サーバー 種類 NTLM
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"                     '認証サーバー 種類 NTLM v2
        Public Const ServerType_Nds As String = "Nds"                           '認証サーバー 種類 NDS
        Public Const ServerType_Ldap As String = "Ldap"                         '認証サーバー 種類 LDAP
        ''' <summary>
        ''' ServerType holds one of these six strings, and WhatIsMyServerType maps each one to the
        ''' AuthServerType member of the same name.
        ''' </summary>
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"         '認証サーバー 種類 NDS(over TCP/IP)

        '-----------------------------------------------------------------
        '   クラスメンバー定義
        '-----------------------------------------------------------------
        Private myIndex As String
        ''' <summary>
        ''' Entry is a Boolean stored as text; IsEntryInfo writes it as True or False.
        ''' </summary>
        Private myEntry As String
        Private myServerName As String
        ''' <summary>
        ''' A plain string, so any text can be stored. WhatIsMyServerType recognizes only the six
        ''' constants above.
        ''' </summary>
        Private myServerType As String
        ''' <summary>
        ''' There is one detail object per server type. All four are kept, copied and compared, even
        ''' though ServerType names only one of them.
        ''' </summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myNdsInfo As CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo

        '画面更新区分
        Private myEditFlag As CEnumDefine.EEditFlag

        Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        Property NdsInfo() As CNdsInfo
            Get
                Return myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CAuthenticationServerInfo
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
            'ディフォルト値設定
            myIndex = "1"
            ' Entry starts as the text False, which CBool reads back as False.
            myEntry = "False"
            myServerName = ""
            ' A new slot defaults to Active Directory, with index 1 and an empty name.
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
            ' Starts as NotRegistered, which is not named in any of the flag tests below.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - CAuthenticationServerInfoオブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CAuthenticationServerInfoオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CAuthenticationServerInfo
            ' Every member assigned below overwrites the new instance's defaults, including
            ' EditFlag.
            Dim objInfo As New CAuthenticationServerInfo

            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
                .NtlmInfo = Me.NtlmInfo.Copy()
                .NdsInfo = Me.NdsInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                ' EditFlag is copied even though Equals does not compare it.
                .EditFlag = Me.EditFlag
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) CAuthenticationServerInfoオブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CAuthenticationServerInfo) As Boolean
            ' Index is part of equality, so identical settings under different Index values
            ' compare unequal, while EditFlag is skipped. The comparison is ordinal and stops at
            ' the first mismatch. A Nothing member on this instance raises NullReferenceException.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not Me.NdsInfo.Equals(.NdsInfo) Then Return False
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEntryInfo() As Boolean      ' データ存在有無
            Get
                ' CBool parses the text: True and False round-trip through the setter, and text
                ' that CBool cannot read raises InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr gives True or False, which keeps Entry in the same spelling the constructor
                ' uses.
                myEntry = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' 登録判定
        ''' </summary>
        ''' <returns>True:登録済, " False:登録されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry, along with Modified and Appended. Deleted and the
            ' error flags do not.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集済し判定
        ''' </summary>
        ''' <returns>True:編集, "False:編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited here, while in CAuthDataSearch.IsEdited only Modified does.
            ' Registered does not count as edited.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー判定
        ''' </summary>
        ''' <returns>True:Error, " False:Not Error</returns>
        ''' <remarks></remarks>
        Function IsError() As Boolean
            ' These are the same two error flags that CAuthDataSearch.IsError checks.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除済み判定
        ''' </summary>
        ''' <returns>True:Deleted, " False:Not Deleted</returns>
        ''' <remarks></remarks>
        Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録済みもしくはエラー有り判定
        ''' </summary>
        ''' <returns>True: 登録済み有り, " False:それ以外の状態</returns>
        ''' <remarks></remarks>
        Function IsExist() As Boolean
            ' Or is not short-circuiting, so both checks always run; both only read the flag, so
            ' the result matches OrElse. A slot in an error state counts as existing even though
            ' IsEntry is False for it.
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>
        ''' Default Index確認
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Non-numeric text on either side gives False instead of throwing.
            If Not IsNumeric(Me.myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            ' Compared as integers, so 01 and 1 match. CInt rounds fractional text, so 1.4 also
            ' matches 1.
            If CInt(Me.myIndex) = CInt(strDefaultNo) Then
                '一致
                Return True
            Else
                '不一致
                Return False
            End If
        End Function

        Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            ' Any value other than the six constants, such as an empty string or an unknown name,
            ' matches no Case, and the function then returns the enum's default value, zero.
            Select Case Me.myServerType
                Case CAuthenticationServerInfo.ServerType_ActiveDirectory       '認証サーバー 種類 Active Directory
                    Return CEnumDefine.AuthServerType.ActiveDirectory

                Case CAuthenticationServerInfo.ServerType_Ntlm                  '認証サーバー 種類 NTLM
                    Return CEnumDefine.AuthServerType.Ntlm

                Case CAuthenticationServerInfo.ServerType_Ntlmv2                '認証サーバー 種類 NTLM v2
                    Return CEnumDefine.AuthServerType.Ntlmv2

                Case CAuthenticationServerInfo.ServerType_Nds                   '認証サーバー 種類 NDS
                    Return CEnumDefine.AuthServerType.Nds

                Case CAuthenticationServerInfo.ServerType_Ldap                  '認証サーバー 種類 LDAP
                    Return CEnumDefine.AuthServerType.Ldap

                Case CAuthenticationServerInfo.ServerType_NdsOverTcpIp          '認証サーバー 種類 NDS(over TCP/IP)
                    Return CEnumDefine.AuthServerType.NdsOverTcpIp

            End Select
        End Function

        ''' <summary>
        ''' デフォルト値の設定(初期値)
        ''' </summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            ' Index and EditFlag are left alone, so a cleared slot keeps its position and edit
            ' state. All four detail objects are replaced with new ones.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub

    End Class

End Namespace
