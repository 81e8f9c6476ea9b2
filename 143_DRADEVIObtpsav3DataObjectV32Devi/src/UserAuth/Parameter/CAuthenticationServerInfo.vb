' Describes one authentication server entry. It holds a slot Index, an Entry marker, a name and
' type, one nested settings object for each supported server kind, and an edit flag that tracks
' the entry's state while it is being edited. ServerType text selects the server kind, and
' WhatIsMyServerType maps it to the AuthServerType enum; all four nested objects are kept
' whichever type is chosen. The Is* predicates sort the edit flag into entered, edited, error,
' deleted and existing states, and CAuthenticationServerInfoList combines IsError and IsEdited
' across its entries. Copy carries the edit flag over but Equals leaves it out, so entries that
' differ only in edit state compare equal.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> Public Class CAuthenticationServerInfo

        ''' <summary>Index</summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' Defaults to "1". IsDefault compares it numerically, so "01" and "1" identify the same
        ''' server.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>データ登録値</summary>
        Private myEntry As String = "False"
        ''' <summary>
        ''' Stored as text for XML, and IsEntryInfo gives a Boolean view of the same field. It is
        ''' independent of IsEntry, which looks only at EditFlag.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>サーバー名称</summary>
        Private myServerName As String = ""
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>サーバータイプ</summary>
        Private myServerType As String = "ActiveDirectory"
        ''' <summary>
        ''' Expected to hold one of the ServerType_* constants below, which WhatIsMyServerType
        ''' matches against.
        ''' </summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>Setting of ServerType</summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"

        ''' <summary>アクティブディレクトリ情報</summary>
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        ''' <summary>NTLM情報</summary>
        Private myNtlmInfo As New CNtlmInfo
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        ''' <summary>Nds情報</summary>
        Private myNdsInfo As New CNdsInfo
        Public Property NdsInfo() As CNdsInfo
            Get
                Return myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        ''' <summary>Ldap情報</summary>
        Private myLdapServerInfo As New CLdapServerInfo
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>操作フラグ</summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Starts as NotRegistered, which every predicate below treats as not entered, not edited,
        ''' not in error and not deleted.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

#Region "Creator"

        ''' <summary>
        ''' load constants（デフォルト値）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "Public Method"

        ''' <summary>
        ''' インスタンスの複製を生成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' EditFlag is copied as well, so the clone keeps the source's editing state. Nested
            ' settings go through their own Copy.
            Dim objInfo As New CAuthenticationServerInfo()

            With objInfo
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

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンスが持つすべてのプロパティの値が等しいかを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>True  :すべてのプロパティの値が等しい False :少なくともひとつのプロパティの値が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Compares eight properties but not EditFlag, so entries that differ only in edit
            ' state are equal. objInfo must not be Nothing, because the With block reads its
            ' members directly.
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
#End Region

#Region "Public Method Functions"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Converts the Entry text to Boolean implicitly: "True" and "False" map directly,
                ' and text that is neither Boolean nor numeric throws InvalidCastException. The
                ' setter stores "True" or "False".
                Return myEntry
            End Get
            Set(ByVal value As Boolean)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces the four nested settings with new instances, so references taken earlier keep
        ''' their old values. Index and EditFlag are left unchanged, so the entry keeps its slot and
        ''' its edit state.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub

        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as entered. Deleted, NotRegistered, the two
            ' error states and any other value do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' True for Modified, Appended and Deleted; Registered, NotRegistered and the error
            ' states count as unedited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            ' True only for OnError and OnErrorDuplicate; every other flag gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録データかを判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Uses non-short-circuit Or, so both predicates run. An entry exists when it is
            ' entered or in error, so Deleted and NotRegistered entries do not exist. For example,
            ' OnErrorDuplicate gives IsEntry False and IsError True, so IsExist is True.
            Return  _
                IsEntry() _
                Or _
                IsError()
        End Function

        ''' <summary>
        ''' デフォルトの認証サーバー番号か判定する
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルトのサーバー番号</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must parse as numbers before CInt runs, so non-numeric text on either
            ' side gives False rather than an exception. For example, an Index of "2" checked
            ' against "02" gives True.
            If Not IsNumeric(myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' サーバータイプの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            ' A ServerType outside the five constants matches no case, and the function then
            ' returns the default value of AuthServerType.
            Select Case myServerType
                Case CAuthenticationServerInfo.ServerType_ActiveDirectory
                    Return CEnumDefine.AuthServerType.ActiveDirectory
                Case CAuthenticationServerInfo.ServerType_Ntlm
                    Return CEnumDefine.AuthServerType.Ntlm
                Case CAuthenticationServerInfo.ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2
                Case CAuthenticationServerInfo.ServerType_Nds
                    Return CEnumDefine.AuthServerType.Nds
                Case CAuthenticationServerInfo.ServerType_Ldap
                    Return CEnumDefine.AuthServerType.Ldap
            End Select

        End Function

#End Region

    End Class
End Namespace
