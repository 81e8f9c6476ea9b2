' Describes one authentication-server entry: index, a registered flag as "True"/"False" text,
' server name and type, a nested settings object per server type, and an edit-state flag.
' WhatIsMyServerType maps the ServerType_ strings onto the AuthServerType enum. IsEntry, IsEdited,
' IsError and IsDeleted each test a fixed set of EditFlag states, and IsExist joins two of them;
' CAuthenticationServerInfoList summarises its entries with the edit and error tests. Copy carries
' EditFlag along, while Equals compares only the settings.
Option Explicit On
Option Strict On
Namespace UserAuth.Parameter
'------------------------------------------------------------------------------
' <summary>
' Server情報データオブジェクトクラス
' </summary>
'------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthenticationServerInfo")> _
Public Class CAuthenticationServerInfo
    ''' <summary>サーバー種別設定値</summary>
    Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
    Public Const ServerType_Ntlm As String = "Ntlm"
    Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
    Public Const ServerType_Nds As String = "Nds"
    Public Const ServerType_Ldap As String = "Ldap"
    Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

    ''' <summary>
    ''' 設定番号
    ''' </summary>
    Private myIndex As String = "1"
    ''' <summary>
    ''' Stored as text. Only IsDefault parses it as a number, so "01" and "1" match there but differ
    ''' in Equals.
    ''' </summary>
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get

        Set(ByVal value As String)
            Me.myIndex = value
        End Set
    End Property

    ''' <summary>
    ''' 登録情報
    ''' </summary>
    Private myEntry As String = "False"
    ''' <summary>
    ''' 登録情報（内部ステータス派生の出力用）
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEntryInfo() As Boolean
        Get
            ' CType accepts "True" or "False" in any letter case, and numeric text; other text
            ' raises InvalidCastException. The setter writes "True" or "False".
            Return CType(Me.myEntry, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me.myEntry = CType(Value, String)
        End Set
    End Property
    ''' <exclude/>
    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get

        Set(ByVal value As String)
            Me.myEntry = value
        End Set
    End Property

    ''' <summary>
    ''' サーバー名
    ''' </summary>
    Private myServerName As String = ""
    Public Property ServerName() As String
        Get
            Return Me.myServerName
        End Get

        Set(ByVal value As String)
            Me.myServerName = value
        End Set
    End Property

    ''' <summary>
    ''' サーバー種別
    ''' </summary>
    Private myServerType As String = ServerType_ActiveDirectory
    ''' <summary>
    ''' Takes any string, but WhatIsMyServerType maps only the six ServerType_ constants.
    ''' </summary>
    Public Property ServerType() As String
        Get
            Return Me.myServerType
        End Get

        Set(ByVal value As String)
            Me.myServerType = value
        End Set
    End Property

    ''' <summary>
    ''' Active Directory
    ''' </summary>
    Private myActiveDirectoryInfo As New CActiveDirectoryInfo
    ''' <summary>
    ''' All four per-type settings objects are kept whatever ServerType holds, and Copy and Equals
    ''' process each one. Assigning Nothing to any of them makes Copy and Equals raise
    ''' NullReferenceException.
    ''' </summary>
    Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
        Get
            Return Me.myActiveDirectoryInfo
        End Get

        Set(ByVal value As CActiveDirectoryInfo)
            Me.myActiveDirectoryInfo = value
        End Set
    End Property

    ''' <summary>
    ''' NTLM
    ''' </summary>
    Private myNtlmInfo As New CNtlmInfo
    Public Property NtlmInfo() As CNtlmInfo
        Get
            Return Me.myNtlmInfo
        End Get

        Set(ByVal value As CNtlmInfo)
            Me.myNtlmInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Nds
    ''' </summary>
    Private myNdsInfo As New CNdsInfo
    Public Property NdsInfo() As CNdsInfo
        Get
            Return Me.myNdsInfo
        End Get

        Set(ByVal value As CNdsInfo)
            Me.myNdsInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Ldap
    ''' </summary>
    Private myLdapServerInfo As New CLdapServerInfo
    Public Property LdapServerInfo() As CLdapServerInfo
        Get
            Return Me.myLdapServerInfo
        End Get

        Set(ByVal value As CLdapServerInfo)
            Me.myLdapServerInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 編集状態
    ''' </summary>
    Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' Starts as NotRegistered, which IsEntry, IsEdited and IsError all reject, so a new entry
    ''' reports IsExist False until the flag changes.
    ''' </summary>
    Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get

        Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 新規オブジェクト生成
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' オブジェクトのコピーメソッド
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    Public Function Copy() As CAuthenticationServerInfo
        Dim info As New CAuthenticationServerInfo
        With info
            ' EditFlag is copied as well, so the copy keeps the source's registration and error
            ' state.
            .Index = Me.Index
            .Entry = Me.Entry
            .ServerName = Me.ServerName
            .ServerType = Me.ServerType
            .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
            .NtlmInfo = Me.NtlmInfo.Copy
            .NdsInfo = Me.NdsInfo.Copy
            .LdapServerInfo = Me.LdapServerInfo.Copy
            .EditFlag = Me.EditFlag
        End With

        Return info
    End Function

    ''' <summary>
    ''' オブジェクトの比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

        With objInfo
            ' Fields are compared in order with ordinal, case-sensitive string matching. EditFlag
            ' is not part of the comparison, so entries with the same settings but different edit
            ' states are equal. Entry compares as text, so "true" and "True" differ, and objInfo
            ' and this object's strings must not be Nothing.
            If Not (Me.Index.Equals(.Index)) Then
                Return False
            End If

            If Not (Me.Entry.Equals(.Entry)) Then
                Return False
            End If

            If Not (Me.ServerName.Equals(.ServerName)) Then
                Return False
            End If

            If Not (Me.ServerType.Equals(.ServerType)) Then
                Return False
            End If

            If Not (Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo)) Then
                Return False
            End If

            If Not (Me.NtlmInfo.Equals(.NtlmInfo)) Then
                Return False
            End If

            If Not (Me.NdsInfo.Equals(.NdsInfo)) Then
                Return False
            End If

            If Not (Me.LdapServerInfo.Equals(.LdapServerInfo)) Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' 登録ステータス確認
    ''' </summary>
    Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as present. Deleted and all other states,
        ' including NotRegistered and both error states, do not.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                 Device.Common.CEnumDefine.EEditFlag.Appended, _
                 Device.Common.CEnumDefine.EEditFlag.Registered
                Return True

            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                Return False

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集ステータス確認
    ''' </summary>
    Public Function IsEdited() As Boolean
        ' Deleted counts here and Registered does not, the reverse of IsEntry, so a pending
        ' deletion is edited while an unchanged registered entry is not.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                 Device.Common.CEnumDefine.EEditFlag.Appended, _
                 Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' エラー確認
    ''' </summary>
    Public Function IsError() As Boolean
        ' Only OnError and OnErrorDuplicate count as errors, so an entry in either state is
        ' neither entered nor edited.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                 Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 削除状態確認
    ''' </summary>
    ''' <returns>結果</returns>
    Public Function IsDeleted() As Boolean
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 存在情報判定
    ''' </summary>
    ''' <returns>存在している場合：true　存在してない場合：false</returns>
    Public Function IsExist() As Boolean
        ' True for Modified, Appended, Registered, OnError and OnErrorDuplicate, and False for
        ' Deleted and NotRegistered. Or evaluates both predicates, which are free of side effects.
        Return (Me.IsEntry Or Me.IsError)
    End Function

    ''' <summary>
    ''' デフォルト判定
    ''' </summary>
    ''' <param name="strDefaultNo">デフォルトとするIndex番号</param>
    ''' <returns>デフォルトの場合：true</returns>
    Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
        ' IsNumeric checks both values first, so non-numeric text returns False instead of failing
        ' in CInt. CInt rounds, so Index "2" matches "2.4", and values outside the Integer range
        ' raise OverflowException.
        If Not (IsNumeric(Me.myIndex)) Then
            Return False
        End If
        If Not (IsNumeric(strDefaultNo)) Then
            Return False
        End If
        If CInt(Me.myIndex) = CInt(strDefaultNo) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' サーバータイプ判定
    ''' </summary>
    ''' <returns>ServerType.AuthServerType対応</returns>
    Public Function WhatIsMyServerType() As Device.Common.CEnumDefine.AuthServerType
        ' Each of the six constants maps to the enum member with the same name.
        Select Case Me.myServerType
            Case ServerType_ActiveDirectory
                Return Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
            Case ServerType_Ntlm
                Return Device.Common.CEnumDefine.AuthServerType.Ntlm
            Case ServerType_Ntlmv2
                Return Device.Common.CEnumDefine.AuthServerType.Ntlmv2
            Case ServerType_Nds
                Return Device.Common.CEnumDefine.AuthServerType.Nds
            Case ServerType_Ldap
                Return Device.Common.CEnumDefine.AuthServerType.Ldap
            Case ServerType_NdsOverTcpIp
                Return Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
        End Select
    End Function

    ''' <summary>
    ''' デフォルト設定
    ''' </summary>
    Public Sub SetDefault()
        ' Resets the settings but leaves Index and EditFlag alone, so the entry keeps its position
        ' and edit state. The four settings objects are replaced by new instances, so references
        ' held elsewhere still see the old data.
        Me.myEntry = "False"
        Me.myServerName = ""
        Me.myServerType = ServerType_ActiveDirectory
        Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
        Me.myNtlmInfo = New CNtlmInfo
        Me.myNdsInfo = New CNdsInfo
        Me.myLdapServerInfo = New CLdapServerInfo
    End Sub

End Class
End Namespace
