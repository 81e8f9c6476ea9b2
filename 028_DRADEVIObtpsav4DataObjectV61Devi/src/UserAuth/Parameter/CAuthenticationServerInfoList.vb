' Describes authentication servers and provides a typed list of them. Each
' CAuthenticationServerInfo carries a slot number, an entry flag stored as the text "True" or
' "False", a server-type string and one settings object for every supported type, all created up
' front. WhatIsMyServerType maps the type string to an enum value. An EditFlag records the entry's
' edit state, and the predicate methods group its values into present, edited, error and deleted.
' CAuthenticationServerInfoList wraps CollectionBase, deep-copies and compares items in order, and
' reports whether any item is in error or edited.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Namespace UserAuth.Parameter
<XmlType(TypeName:="AuthenticationServerInfo")> _
Public Class CAuthenticationServerInfo

    ''' <summary>
    ''' These are the strings stored in ServerType and matched by WhatIsMyServerType. Any other
    ''' string falls through to the enum's zero value there.
    ''' </summary>
    Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
    Public Const ServerType_Ntlm As String = "Ntlm"
    Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
    Public Const ServerType_Nds As String = "Nds"
    Public Const ServerType_Ldap As String = "Ldap"
    Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

    ''' <summary>
    ''' The slot number is kept as text, and IsDefault and IsAlternateServer compare it numerically
    ''' rather than as a string.
    ''' </summary>
    Private myIndex As String
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal value As String)
            myIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The entry flag is kept as the text "True" or "False" and read and written as a Boolean
    ''' through IsEntryInfo.
    ''' </summary>
    Private myEntry As String
    Public Property Entry() As String
        Get
            Return myEntry
        End Get
        Set(ByVal value As String)
            myEntry = value
        End Set
    End Property

    Private myServerName As String
    Public Property ServerName() As String
        Get
            Return myServerName
        End Get
        Set(ByVal value As String)
            myServerName = value
        End Set
    End Property

    Private myServerType As String
    Public Property ServerType() As String
        Get
            Return myServerType
        End Get
        Set(ByVal value As String)
            myServerType = value
        End Set
    End Property

    ''' <summary>
    ''' All four settings objects exist at once and ServerType decides which one is relevant, but
    ''' Copy and Equals always process every one of them.
    ''' </summary>
    Private myActiveDirectoryInfo As CActiveDirectoryInfo
    Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
        Get
            Return myActiveDirectoryInfo
        End Get
        Set(ByVal value As CActiveDirectoryInfo)
            myActiveDirectoryInfo = value
        End Set
    End Property

    Private myNtlmInfo As CNtlmInfo
    Public Property NtlmInfo() As CNtlmInfo
        Get
            Return myNtlmInfo
        End Get
        Set(ByVal value As CNtlmInfo)
            myNtlmInfo = value
        End Set
    End Property

    Private myNdsInfo As CNdsInfo
    Public Property NdsInfo() As CNdsInfo
        Get
            Return myNdsInfo
        End Get
        Set(ByVal value As CNdsInfo)
            myNdsInfo = value
        End Set
    End Property

    Private myLdapServerInfo As CLdapServerInfo
    Public Property LdapServerInfo() As CLdapServerInfo
        Get
            Return myLdapServerInfo
        End Get
        Set(ByVal value As CLdapServerInfo)
            myLdapServerInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The edit state is carried over by Copy but not compared by Equals, so two entries that
    ''' differ only in EditFlag are equal.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As Common.CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' A new entry starts in slot "1" as NotRegistered, so IsEntry, IsEdited, IsError and IsDeleted
    ''' all return false until the flag changes.
    ''' </summary>
    Public Sub New()
        myIndex = "1"
        myEntry = "False"
        myServerName = ""
        myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
        myActiveDirectoryInfo = New CActiveDirectoryInfo
        myNtlmInfo = New CNtlmInfo
        myNdsInfo = New CNdsInfo
        myLdapServerInfo = New CLdapServerInfo
        myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    End Sub

    Public Function Copy() As CAuthenticationServerInfo
        Dim objInfo As New CAuthenticationServerInfo
        With objInfo
            .Index = Index
            .Entry = Entry
            .ServerName = ServerName
            .ServerType = ServerType
            .ActiveDirectoryInfo = ActiveDirectoryInfo.Copy
            .NtlmInfo = NtlmInfo.Copy
            .NdsInfo = NdsInfo.Copy
            .LdapServerInfo = LdapServerInfo.Copy
            .EditFlag = EditFlag
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' This overloads rather than overrides Object.Equals. objInfo and every string property here
    ''' must be non-null, because each check calls Equals on them. EditFlag is not compared.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
        With objInfo
            If Index.Equals(.Index) = False Then Return False
            If Entry.Equals(.Entry) = False Then Return False
            If ServerName.Equals(.ServerName) = False Then Return False
            If ServerType.Equals(.ServerType) = False Then Return False
            If ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
            If NtlmInfo.Equals(.NtlmInfo) = False Then Return False
            If NdsInfo.Equals(.NdsInfo) = False Then Return False
            If LdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' CBool accepts "True"/"False" in any case and numeric text (nonzero is true). Any other text,
    ''' such as an empty string, throws InvalidCastException. The setter stores CStr of the value,
    ''' that is "True" or "False".
    ''' </summary>
    <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
        Get
            Return CBool(myEntry)
        End Get
        Set(ByVal value As Boolean)
            myEntry = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Appended, Registered and Modified count as present, while Deleted, NotRegistered and the
    ''' error states do not.
    ''' </summary>
    Public Function IsEntry() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Deleted counts as edited here though not as an entry, so a deleted item still makes the list
    ''' report IsEdited.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsDeleted() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Or evaluates both calls. For example, OnErrorDuplicate gives IsEntry false and IsError true,
    ''' so the item still exists.
    ''' </summary>
    Public Function IsExist() As Boolean
        Return IsEntry() Or IsError()
    End Function

    ''' <summary>
    ''' Both strings go through CInt, so "01" and "1" match. Non-numeric text returns false, while
    ''' numeric text beyond the Integer range passes IsNumeric and then makes CInt throw.
    ''' </summary>
    Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
        If IsNumeric(myIndex) = False Then Return False
        If IsNumeric(strDefaultNo) = False Then Return False
        If CInt(myIndex) = CInt(strDefaultNo) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' This is the same numeric slot comparison as IsDefault, made against the alternate server
    ''' number.
    ''' </summary>
    Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
        If IsNumeric(myIndex) = False Then Return False
        If IsNumeric(strAlternateServerNumber) = False Then Return False
        If CInt(myIndex) = CInt(strAlternateServerNumber) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' typeWork is never assigned, so an unrecognized string, including an empty one, returns the
    ''' AuthServerType value zero.
    ''' </summary>
    Public Function WhatIsMyServerType() As Common.CEnumDefine.AuthServerType
        Dim typeWork As Common.CEnumDefine.AuthServerType
        Select Case myServerType
            Case CAuthenticationServerInfo.ServerType_ActiveDirectory
                Return Common.CEnumDefine.AuthServerType.ActiveDirectory
            Case CAuthenticationServerInfo.ServerType_Ntlm
                Return Common.CEnumDefine.AuthServerType.Ntlm
            Case CAuthenticationServerInfo.ServerType_Ntlmv2
                Return Common.CEnumDefine.AuthServerType.Ntlmv2
            Case CAuthenticationServerInfo.ServerType_Nds
                Return Common.CEnumDefine.AuthServerType.Nds
            Case CAuthenticationServerInfo.ServerType_Ldap
                Return Common.CEnumDefine.AuthServerType.Ldap
            Case CAuthenticationServerInfo.ServerType_NdsOverTcpIp
                Return Common.CEnumDefine.AuthServerType.NdsOverTcpIp
            Case Else
        End Select
        Return typeWork
    End Function

    ''' <summary>
    ''' Resets the configuration but keeps Index and EditFlag, so the slot number and its edit state
    ''' survive.
    ''' </summary>
    Public Sub SetDefault()
        myEntry = "False"
        myServerName = ""
        myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
        myActiveDirectoryInfo = New CActiveDirectoryInfo
        myNtlmInfo = New CNtlmInfo
        myNdsInfo = New CNdsInfo
        myLdapServerInfo = New CLdapServerInfo
    End Sub

End Class
End Namespace

Namespace UserAuth.Parameter
<XmlType(TypeName:="AuthenticationServerInfoList")> _
Public Class CAuthenticationServerInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Gives typed access to the underlying list. The cast throws if something other than a
    ''' CAuthenticationServerInfo was stored through the untyped IList.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
        Get
            Return CType(Me.List.Item(index), CAuthenticationServerInfo)
        End Get
        Set(ByVal Value As CAuthenticationServerInfo)
            Me.List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
        Return (Me.List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match with Object.Equals, which the item class does not
    ''' override, so matching is by reference and a Copy of an item is not found.
    ''' </summary>
    Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
        Return (Me.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAuthenticationServerInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>
    ''' Each item is duplicated with its own Copy, so the two lists share no entries.
    ''' </summary>
    Public Function Copy() As CAuthenticationServerInfoList
        Dim objInfo As New CAuthenticationServerInfoList
        Dim intIndex As Integer
        For intIndex = 0 To Me.Count - 1
            objInfo.Add(Me(intIndex).Copy)
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' Order matters, so lists holding the same entries in a different order compare unequal. Items
    ''' use the field-wise overload, so EditFlag differences are ignored.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        Dim intIndex As Integer
        For intIndex = 0 To Me.Count - 1
            If objInfo(intIndex).Equals(Me(intIndex)) = False Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns true as soon as any item is in an error state, and an empty list returns false.
    ''' </summary>
    Public Function IsError() As Boolean
        Dim intIndex As Integer
        For intIndex = 0 To Me.Count - 1
            If Me(intIndex).IsError Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns true if any item is Appended, Modified or Deleted, and false for an empty list.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Dim intIndex As Integer
        For intIndex = 0 To Me.Count - 1
            If Me(intIndex).IsEdited Then Return True
        Next
        Return False
    End Function

End Class
End Namespace
