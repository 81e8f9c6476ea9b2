' Describes one authentication server slot: its position (Index), a "True"/"False" entry string, a
' name, a server-type string, and one parameter object per protocol. All four protocol objects
' exist at once, whatever the type. EditFlag carries the slot's editing state, and IsEntry,
' IsEdited, IsError, IsDeleted and IsExist classify the slot from that flag alone, apart from the
' Entry string that IsEntryInfo parses. WhatIsMyServerType maps the type string onto the
' AuthServerType enum. Copy depends on the constructor having created the four protocol objects,
' and SetDefault recreates them while keeping the slot's Index and EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' サーバー情報のパラメータクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>複合機背上サーバー情報のインデックス</summary>
        Private myIndex As String
        ''' <summary>
        ''' Kept as text. IsDefault compares it numerically, so "01" and "1" name the same slot
        ''' there, while Equals compares the text, so they differ there.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>エントリー状況</summary>
        Private myEntry As String
        ''' <summary>
        ''' Read through CBool by IsEntryInfo, so it must hold text CBool accepts. The constructor
        ''' and SetDefault write "False".
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>複合機背上サーバー名</summary>
        Private myServerName As String
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>複合機背上サーバータイプ</summary>
        Private myServerType As String
        ''' <summary>
        ''' Expected to hold one of the ServerType_* constants, which WhatIsMyServerType matches
        ''' exactly and case-sensitively.
        ''' </summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>Activre Diretory系のパラメータ</summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        ''' <summary>NTLM系のパラメータ</summary>
        Private myNtlmInfo As CNtlmInfo
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        ''' <summary>NDS サーバーのパラメータ</summary>
        Private myNdsInfo As CNdsInfo
        Public Property NdsInfo() As CNdsInfo
            Get
                Return myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        ''' <summary>LDAPサーバーのパラメータ情報</summary>
        Private myLdapServerInfo As CLdapServerInfo
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Equals does not compare it, so two slots that differ only in editing state compare
        ''' equal. Copy does carry it across.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        '''<summary>定型値: サーバータイプ ActiveDirectory</summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        '''<summary>定型値: サーバータイプ Ntlm</summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        '''<summary>定型値: サーバータイプ Ntlm v2</summary>
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        '''<summary>定型値: サーバータイプ Nds</summary>
        Public Const ServerType_Nds As String = "Nds"
        '''<summary>定型値: サーバータイプ Ldap</summary>
        Public Const ServerType_Ldap As String = "Ldap"
        ''' <summary>定型値: サーバータイプ NdsOverTcpIp</summary>
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A new slot gets Index "1" and EditFlag NotRegistered, so IsEntry, IsEdited and
            ' IsError are all False for it.
            myIndex = "1"
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myNdsInfo = New CNdsInfo()
            myLdapServerInfo = New CLdapServerInfo()
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' ディープコピーを実行する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CAuthenticationServerInfo
            Dim copyObj As New CAuthenticationServerInfo()
            With copyObj
                .Index = Index
                .Entry = Entry
                .ServerName = ServerName
                .ServerType = ServerType
                ' Each protocol object is copied through its own Copy, so a Nothing protocol
                ' object makes Copy throw NullReferenceException.
                .ActiveDirectoryInfo = ActiveDirectoryInfo.Copy()
                .NtlmInfo = NtlmInfo.Copy()
                .NdsInfo = NdsInfo.Copy()
                .LdapServerInfo = LdapServerInfo.Copy()
                .EditFlag = EditFlag
            End With
            Return copyObj
        End Function

        ''' <summary>
        ''' 比較関数
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' objInfo and Me's string fields must not be Nothing. String checks are exact and
            ' case-sensitive, and the first difference returns False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then
                    Return False
                End If
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then
                    Return False
                End If
                If Not Me.NdsInfo.Equals(.NdsInfo) Then
                    Return False
                End If
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' エントリー状況
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo As Boolean
            Get
                ' CBool parses the text, so "True", "false" or numeric text work and other text
                ' throws InvalidCastException. The setter stores "True" or "False".
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' エントリーされているか否か
        ''' </summary>
        ''' <returns>True：エントリーあり</returns>
        Public Function IsEntry() As Boolean

            ' Registered, Appended and Modified slots count as entries. Deleted, NotRegistered and
            ' the error states do not.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True

                Case EEditFlag.Deleted
                    Return False

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 変更されているか否か
        ''' </summary>
        ''' <returns>True：変更あり</returns>
        Public Function IsEdited() As Boolean
            ' Registered is not an edit but Deleted is, so a deleted slot is edited yet not an
            ' entry.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーフラグがたっているか否か
        ''' </summary>
        ''' <returns>True：エラー状態</returns>
        Public Function IsError() As Boolean
            ' Both error variants count, including the duplicate error.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エントリー / エラー 状態にあるか否か
        ''' </summary>
        ''' <returns>True ： エントリー中</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which makes no difference here because neither has side
            ' effects. A slot in OnError counts as existing even though IsEntry is False for it.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 対象が予約された場所にいるか否か
        ''' </summary>
        ''' <param name="strDefaultNo">チェックする予約場所の数値</param>
        ''' <returns>True : 予約された場所にいる</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' If either side is non-numeric, the result is False. Both sides are converted with
            ' CInt, so "2" and "2.0" match, "1.5" rounds to 2, and a value beyond Integer range
            ' throws OverflowException.
            If Not IsNumeric(myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' サーバータイプ名
        ''' </summary>
        Public Function WhatIsMyServerType() As AuthServerType
            Dim retValue As AuthServerType
            ' The match is exact. A type string not listed leaves retValue at the enum's zero
            ' value, and that value is what gets returned.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    retValue = AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    retValue = AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    retValue = AuthServerType.Ntlmv2
                Case ServerType_Nds
                    retValue = AuthServerType.Nds
                Case ServerType_Ldap
                    retValue = AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    retValue = AuthServerType.NdsOverTcpIp
            End Select
            Return retValue
        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            ' Index and EditFlag are left unchanged, so the slot keeps its position and editing
            ' state while its contents return to the constructor's defaults.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myNdsInfo = New CNdsInfo()
            myLdapServerInfo = New CLdapServerInfo()
        End Sub
    End Class

End Namespace
