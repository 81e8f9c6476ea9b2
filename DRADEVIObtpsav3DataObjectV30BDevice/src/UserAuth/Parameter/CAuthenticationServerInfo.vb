' Describes one authentication server entry: its index, entry flag, name and server type, plus one
' details object for each server kind. All four detail objects are kept, copied and compared
' regardless of which ServerType is chosen. EditFlag records the entry's edit state. IsEntry,
' IsEdited, IsError, IsDeleted and IsExist each sort that state into a yes/no answer. IsDefault
' matches the index against a number, and WhatIsMyServerType turns the type text into the shared
' enum.
Namespace UserAuth.Parameter

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CAuthenticationServerInfo

    ''' <summary>
    ''' Kept as text but read as a number by IsDefault, so "1" and "01" name the same slot.
    ''' </summary>
    Private myIndex As String = "1"
    Private myEntry As String = "False"
    Private myServerName As String = ""
    ''' <summary>
    ''' Defaults to the ActiveDirectory type, and SetDefault restores the same type.
    ''' </summary>
    Private myServerType As String = ServerType_ActiveDirectory
    Private myActiveDirectoryInfo As New CActiveDirectoryInfo
    Private myNtlmInfo As New CNtlmInfo
    Private myNdsInfo As New CNdsInfo
    Private myLdapServerInfo As New CLdapServerInfo
    ''' <summary>
    ''' Starts as NotRegistered, which IsEntry, IsEdited, IsError and IsDeleted all treat as False,
    ''' so a new entry does not count as existing.
    ''' </summary>
    Private myEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotRegistered

#Region "Property for XML"
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Public Property Entry() As String
        Get
            Return myEntry
        End Get
        Set(ByVal value As String)
            myEntry = value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            Return myServerName
        End Get
        Set(ByVal Value As String)
            myServerName = Value
        End Set
    End Property

    Public Property ServerType() As String
        Get
            Return myServerType
        End Get
        Set(ByVal value As String)
            myServerType = value
        End Set
    End Property

    Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
        Get
            Return myActiveDirectoryInfo
        End Get
        Set(ByVal Value As CActiveDirectoryInfo)
            myActiveDirectoryInfo = Value
        End Set
    End Property

    Public Property NtlmInfo() As CNtlmInfo
        Get
            Return myNtlmInfo
        End Get
        Set(ByVal value As CNtlmInfo)
            myNtlmInfo = value
        End Set
    End Property

    Public Property NdsInfo() As CNdsInfo
        Get
            Return myNdsInfo
        End Get
        Set(ByVal Value As CNdsInfo)
            myNdsInfo = Value
        End Set
    End Property
    Public Property LdapServerInfo() As CLdapServerInfo
        Get
            Return myLdapServerInfo
        End Get
        Set(ByVal Value As CLdapServerInfo)
            myLdapServerInfo = Value
        End Set
    End Property

    ''' <summary>編集状態</summary>
    Public Property EditFlag() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property

#End Region

#Region "New/Copy/Equals"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' EditFlag is copied along with the data, so a copy keeps the original's edit state.
    ''' </summary>
    Public Function Copy() As CAuthenticationServerInfo
        Dim objNewInfo As New CAuthenticationServerInfo

        With objNewInfo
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

        Return objNewInfo
    End Function

    ''' <summary>
    ''' Compares the data fields and the four detail objects but not EditFlag, so two entries that
    ''' differ only in edit state are equal. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

        With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.Entry.Equals(.Entry) = False Then Return False
            If Me.ServerName.Equals(.ServerName) = False Then Return False
            If Me.ServerType.Equals(.ServerType) = False Then Return False
            If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
            If Me.NtlmInfo.Equals(.NtlmInfo) = False Then Return False
            If Me.NdsInfo.Equals(.NdsInfo) = False Then Return False
            If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
        End With

        Return True
    End Function

#End Region

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEntryInfo() As Boolean
        Get
            ' Converts the Entry text to Boolean; the setter writes "True" or "False" back into
            ' the same field.
            Return myEntry
        End Get
        Set(ByVal value As Boolean)
            myEntry = value
        End Set
    End Property

    ''' <summary>Entry 有(登録・編集) / 無 を返す</summary>
    Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as a live entry. NotRegistered, Deleted and the
        ' error states fall to Case Else.
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Modified, _
                 DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Appended, _
                 DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Registered
                ' 削除フラグが設定されていない
                Return True
            Case Else
                ' 削除フラグが設定されている
                Return False
        End Select
    End Function

    ''' <summary>編集されているか否か (新規／編集／削除) / 無 を返す</summary>
    Public Function IsEdited() As Boolean
        ' Registered is left out here, so an entry that was registered and never changed is not
        ' counted as edited.
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Modified, _
                 DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Appended, _
                 DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Deleted
                ' 編集されている
                Return True
            Case Else
                ' 編集されていない
                Return False
        End Select
    End Function


    ''' <summary>エラーであるか調べます。Trueが返ってきた場合有効なEntryではないことが確定します。</summary>
    Public Function IsError() As Boolean
        ' Both error flags, plain and duplicate, count as errors.
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.OnError, _
                 DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>削除予定であることを返します。</summary>
    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>Entry もしくは エラーであることが確定している</summary>
    Public Function IsExist() As Boolean
        ' Or evaluates both calls; for Deleted both are False, so a deleted entry does not exist.
        Return IsEntry() Or IsError()
    End Function

#Region "Private Process"
    ''' <summary>Indexが指定された番号と一致するか調べます</summary>
    Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

        ' ◆ 前処理
        If IsNumeric(myIndex) = False Then
            Return False
        End If
        ' Both sides must be numeric; otherwise the answer is False rather than an exception.
        If IsNumeric(strDefaultNo) = False Then
            Return False
        End If

        ' Compares numbers rather than text, so Index "01" matches "1". A numeric string outside
        ' Integer range makes CInt throw OverflowException.
        If CInt(myIndex) = CInt(strDefaultNo) Then
            Return True
        End If
        Return False
    End Function

    Public Function WhatIsMyServerType() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType
        ' The match is against the ServerType constants with Select Case, so "ntlm" in another
        ' case does not match "Ntlm".
        Select Case myServerType
            Case ServerType_ActiveDirectory
                Return DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
            Case ServerType_Ntlm
                Return DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType.Ntlm
            Case ServerType_Ntlmv2
                Return DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
            Case ServerType_Nds
                Return DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType.Nds
            Case ServerType_Ldap
                Return DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.AuthServerType.Ldap
            ' Type text that matches no constant leaves the function without a Return value, so it
            ' yields the enum's zero value.
            Case Else
                ' !!Error
        End Select
#Enable Warning BC42105 ' 関数が、すべてのコード パスで値を返さない可能性があります。
#Enable Warning BC42105 ' 関数が、すべてのコード パスで値を返さない可能性があります。
    End Function

#Region "ServerType define"
    ''' <summary>
    ''' These strings are what ServerType stores and what WhatIsMyServerType maps to the enum.
    ''' </summary>
    Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
    Public Const ServerType_Ntlm As String = "Ntlm"
    Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
    Public Const ServerType_Nds As String = "Nds"
    Public Const ServerType_Ldap As String = "Ldap"
#End Region

#End Region

    ''' <summary>設定項目を全てデフォルト化する。 </summary>
    Public Sub SetDefault()
        ' Index and EditFlag are not touched, so the entry keeps its number and edit state.
        myEntry = "False"
        myServerName = ""
        myServerType = ServerType_ActiveDirectory
        ' Swaps in new detail objects instead of resetting the old ones, so any earlier reference
        ' to the old objects keeps its values.
        myActiveDirectoryInfo = New CActiveDirectoryInfo()
        myNtlmInfo = New CNtlmInfo()
        myNdsInfo = New CNdsInfo()
        myLdapServerInfo = New CLdapServerInfo()
    End Sub

End Class
End Namespace
