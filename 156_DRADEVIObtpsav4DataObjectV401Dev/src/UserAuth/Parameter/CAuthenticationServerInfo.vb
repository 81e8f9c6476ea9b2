' Describes one entry in a device's list of authentication servers as an XML-serializable record:
' an index, a registered flag, a server name and type, and per-protocol detail objects for Active
' Directory, NTLM, NDS and LDAP. WhatIsMyServerType maps the server type text onto the
' AuthServerType enum. Separately from the serialized Entry text, an edit flag records whether the
' entry is registered, changed, added, deleted or in error, and IsEntry, IsEdited, IsError,
' IsDeleted and IsExist each classify that one flag. Copy deep-copies the detail objects, while
' Equals and SetDefault leave some members out, as noted on them.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine


Namespace UserAuth.Parameter

    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

#Region "変数"
        '------------------------------------------------------------------------------------------------
        ' --- 定数
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        ''' <summary>
        ''' Text values ServerType holds; WhatIsMyServerType maps each one onto AuthServerType, and
        ''' a new entry starts as ActiveDirectory.
        ''' </summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        '------------------------------------------------------------------------------------------------
        ' --- メンバー変数（XmlSerialize対象）
        ' Index番号
        Private myIndex As String = "1"                                  ' Index番号

        ' 登録の有無を保持します。
        Private myEntry As String = "False"                    ' 登録の有無(True:登録されている,  False:登録されていない)

        ' サーバー名
        Private myServerName As String = ""                    ' サーバー名

        ' サーバー種別
        Private myServerType As String = ServerType_ActiveDirectory     ' サーバー種別

        ' Active Directory
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo  ' Active Directory情報

        ' Ntlm
        Private myNtlmInfo As New CNtlmInfo                        ' Ntlm情報

        ' Nds
        Private myNdsInfo As New CNdsInfo                          ' Nds情報

        ' LDAP Server
        Private myLdapServerInfo As New CLdapServerInfo            ' LDAP Server情報

        ' 編集フラグ
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered   ' 編集フラグ

        '------------------------------------------------------------------------------------------------
        ' --- プロパティー
#End Region

#Region "プロパティー"
        '------------------------------------------------------------------------------------------------
        ' --- プロパティー
        Public Property Index() As String      '  番号
            Get
                ' Index is kept as text; IsDefault is the only place here that reads it as a
                ' number.
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String   ' 登録の有無
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property ServerName() As String      ' サーバー名
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        Public Property ServerType() As String      ' サーバー種別
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo   ' Active Directory情報
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        Public Property NtlmInfo() As CNtlmInfo   ' Ntlm情報
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        Public Property NdsInfo() As CNdsInfo        ' Nds情報
            Get
                Return myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        Public Property LdapServerInfo() As CLdapServerInfo   ' LDAP Server情報
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag is serialized like the other properties, but Equals does not compare it and
        ''' SetDefault does not reset it.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag   ' 編集フラグ
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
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
        Public Function Copy() As CAuthenticationServerInfo

            ' Strings are shared as immutable text and the EditFlag enum is copied by value; each
            ' protocol detail object gets its own Copy so edits to the copy stay separate.
            Dim objInfo As New CAuthenticationServerInfo()
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .NdsInfo = Me.NdsInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                .EditFlag = Me.EditFlag
            End With

            Return objInfo

        End Function

        ' 比較
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            ' Compares Index, Entry, name, type and the four detail objects, stopping at the first
            ' mismatch. EditFlag is not compared, so two entries that differ only in edit state
            ' count as equal; Entry is compared as raw text here, not through IsEntryInfo.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.ServerName.Equals(.ServerName) = False Then
                    Return False
                End If
                If Me.ServerType.Equals(.ServerType) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then
                    Return False
                End If
                If Me.NtlmInfo.Equals(.NtlmInfo) = False Then
                    Return False
                End If
                If Me.NdsInfo.Equals(.NdsInfo) = False Then
                    Return False
                End If
                If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Gets or sets a value indicating whether this <see cref="CAuthenticationServerInfo" /> is entry info.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' VB's Boolean conversion reads "True" or "1" as True and "False" or "0" as False;
                ' other text throws InvalidCastException. The setter stores "True" or "False".
                Return CType(myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CType(value, String)
            End Set
        End Property


        ' 登録されているを判定する
        Public Function IsEntry() As Boolean

            ' Reads EditFlag, not Entry: Modified, Appended and Registered count as present;
            ' NotRegistered, Deleted and any other value, including the error states, do not.
            Select Case myEditFlag
                Case eEditFlag.Modified, eEditFlag.Appended, eEditFlag.Registered ' 編集済
                    Return True
                Case eEditFlag.NotRegistered, eEditFlag.Deleted ' 未登録、削除
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ' 編集フラグを判定する
        Public Function IsEdited() As Boolean

            ' Any pending change counts, including a deletion; Registered, NotRegistered and the
            ' error states do not.
            Select Case myEditFlag
                Case eEditFlag.Modified, eEditFlag.Appended, eEditFlag.Deleted ' 編集済、追加、削除
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ' 編集フラグを判定する
        Public Function IsError() As Boolean

            ' Either error state counts; IsExist combines this result with IsEntry.
            Select Case myEditFlag
                Case eEditFlag.OnError, eEditFlag.OnErrorDuplicate ' エラー状態
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ' 編集フラグを判定する
        Public Function IsDeleted() As Boolean

            Dim Ret As Boolean

            ' True only for Deleted; a deleted entry is edited according to IsEdited but not an
            ' entry according to IsEntry.
            Select Case myEditFlag
                Case eEditFlag.Deleted ' 削除
                    Ret = True
                Case Else
                    Ret = False
            End Select

            Return Ret

        End Function

        ' 存在するを判定する
        Public Function IsExist() As Boolean

            ' Or evaluates both calls, which only read the flag. Example: Registered gives True
            ' through IsEntry, OnError gives True through IsError, and Deleted or NotRegistered
            ' give False.
            IsExist = IsEntry() Or IsError()

        End Function

        ' 自分がデフォルトなのか判定する
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both texts must pass IsNumeric before conversion, so a blank or non-numeric value
            ' returns False instead of throwing. Comparing as Integer lets an index of "02" match
            ' a default number of "2".
            If IsNumeric(myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If

            If CType(myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If

            Return False

        End Function

        ' 自分自身のサーバー種別の判定する
        Public Function WhatIsMyServerType() As AuthServerType
            Dim Ret As AuthServerType

            ' Matching is exact and case-sensitive; text that matches no constant leaves Ret at
            ' the enum's default value, since no Case Else assigns it.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Ret = AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Ret = AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Ret = AuthServerType.Ntlmv2
                Case ServerType_Nds
                    Ret = AuthServerType.Nds
                Case ServerType_Ldap
                    Ret = AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    Ret = AuthServerType.NdsOverTcpIp
            End Select

            Return Ret

        End Function

        ' デフォルト値を設定する
        Public Sub SetDefault()
            ' Resets the entry's content but keeps myIndex and myEditFlag, so the entry keeps the
            ' same Index and edit state.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myNdsInfo = New CNdsInfo()
            myLdapServerInfo = New CLdapServerInfo()
        End Sub

#End Region

    End Class

End Namespace
