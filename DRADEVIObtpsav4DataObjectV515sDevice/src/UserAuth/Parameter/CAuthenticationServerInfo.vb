' Holds one authentication server entry for XML serialization under the type name
' AuthenticationServerInfo. It keeps an index, an entry flag stored as text, a server name, a
' server type string and one nested settings object per server type; the constructor creates all
' four settings objects whatever the type. ServerType carries one of the ServerType_ constants,
' which WhatIsMyServerType turns into the AuthServerType enum. EditFlag records the entry's edit
' state and drives the IsEntry, IsEdited, IsError, IsDeleted and IsExist queries. Copy and Equals
' handle the nested objects by calling their own Copy and Equals.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

  <System.Xml.Serialization.XmlTypeAttribute( _
    TypeName:="AuthenticationServerInfo" _
  )> _
    Public Class CAuthenticationServerInfo
#Region "Declaration"
    ''' <summary>
    ''' These are the text values ServerType is expected to hold, and WhatIsMyServerType matches
    ''' ServerType against exactly these strings.
    ''' </summary>
    Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
    Public Const ServerType_Ntlm As String = "Ntlm"
    Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
    Public Const ServerType_Nds As String = "Nds"
    Public Const ServerType_Ldap As String = "Ldap"
    Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region

#Region "Property"

    ''' <summary>
    ''' Index is stored as text but compared numerically by IsDefault; the constructor sets it to
    ''' "1" and SetDefault leaves it unchanged.
    ''' </summary>
    Private myIndex As String
    Public Property Index() As String
      Get
        Return myIndex
      End Get
      Set(ByVal Value As String)
        myIndex = Value
      End Set
    End Property

    ''' <summary>
    ''' entry information
    ''' </summary>
    ''' <value>True/False</value>
    ''' <returns>True/False</returns>
    Private myEntry As String
    ''' <summary>
    ''' This is the serialized form of the entry flag. IsEntryInfo reads and writes the same field
    ''' as a Boolean, so Entry should hold text CBool accepts, such as "True" or "False".
    ''' </summary>
    Public Property Entry() As String
      Get
        Return myEntry
      End Get
      Set(ByVal Value As String)
        myEntry = Value
      End Set
    End Property

    Private myServerName As String
    Public Property ServerName() As String
      Get
        Return myServerName
      End Get
      Set(ByVal Value As String)
        myServerName = Value
      End Set
    End Property

    ''' <summary>
    ''' ServerType
    ''' </summary>
    Private myServerType As String
    Public Property ServerType() As String
      Get
        Return myServerType
      End Get
      Set(ByVal Value As String)
        myServerType = Value
      End Set
    End Property

    Private myActiveDirectoryInfo As CActiveDirectoryInfo
    Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
      Get
        Return myActiveDirectoryInfo
      End Get
      Set(ByVal Value As CActiveDirectoryInfo)
        myActiveDirectoryInfo = Value
      End Set
    End Property

    Private myNtlmInfo As CNtlmInfo
    Public Property NtlmInfo() As CNtlmInfo
      Get
        Return myNtlmInfo
      End Get
      Set(ByVal Value As CNtlmInfo)
        myNtlmInfo = Value
      End Set
    End Property

    Private myNdsInfo As CNdsInfo
    Public Property NdsInfo() As CNdsInfo
      Get
        Return myNdsInfo
      End Get
      Set(ByVal Value As CNdsInfo)
        myNdsInfo = Value
      End Set
    End Property

    Private myLdapServerInfo As CLdapServerInfo
    Public Property LdapServerInfo() As CLdapServerInfo
      Get
        Return myLdapServerInfo
      End Get
      Set(ByVal Value As CLdapServerInfo)
        myLdapServerInfo = Value
      End Set
    End Property

    ' Add 2008/10/15
    Private myEditFlag As EEditFlag
    ''' <summary>
    ''' The constructor starts every entry as NotRegistered, which IsEntry, IsEdited, IsError and
    ''' IsExist all report as False.
    ''' </summary>
    Public Property EditFlag() As EEditFlag
      Get
        Return myEditFlag
      End Get
      Set(ByVal Value As EEditFlag)
        myEditFlag = Value
      End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Defaults are Index "1", Entry "False", an empty server name, the ActiveDirectory type, fresh
    ''' nested objects and EditFlag NotRegistered.
    ''' </summary>
    Public Sub New()
      myIndex = "1"
      myEntry = "False"
      myServerName = ""
      myServerType = ServerType_ActiveDirectory
      myActiveDirectoryInfo = New CActiveDirectoryInfo
      myNtlmInfo = New CNtlmInfo
      myNdsInfo = New CNdsInfo
      myLdapServerInfo = New CLdapServerInfo
      myEditFlag = EEditFlag.NotRegistered
    End Sub

    Public Function Copy() As CAuthenticationServerInfo
      ' The New call already builds default nested objects; the With block replaces each one with
      ' the copy made by the source's nested Copy method.
      Dim node As CAuthenticationServerInfo = New CAuthenticationServerInfo()
      With node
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
      Return node
    End Function

    ''' <summary>
    ''' Fields are compared in order and the method stops at the first mismatch. Strings use
    ''' String.Equals, which is case-sensitive, so "ntlm" and "Ntlm" differ. EditFlag is not
    ''' compared, so two entries that differ only in edit state are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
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

#Region "AdditionalProperty"

    ''' <summary>
    ''' This is a Boolean view of the Entry text and is kept out of the XML, so only Entry is
    ''' serialized; setting True stores "True" through CStr.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
  Public Property IsEntryInfo() As Boolean
      Get
        Return CBool(myEntry)
      End Get
      Set(ByVal Value As Boolean)
        myEntry = CStr(Value)
      End Set
    End Property

    Public Function IsEntry() As Boolean

      ' Modified, Appended and Registered count as entries, while Deleted, NotRegistered and the
      ' error states do not. For example, a Deleted item gives False here while IsEdited gives
      ' True.
      Select Case myEditFlag
        Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
          Return True
        Case EEditFlag.Deleted
          Return False
        Case Else
          Return False
      End Select

    End Function

    Public Function IsEdited() As Boolean

      ' Registered and NotRegistered are unchanged states, so only Modified, Appended and Deleted
      ' report True.
      Select Case myEditFlag
        Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
          Return True
        Case Else
          Return False
      End Select

    End Function

    Public Function IsError() As Boolean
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
      End Select
      Return False
    End Function

    Public Function IsExist() As Boolean
      ' An item exists when it is a live entry or is flagged with an error. A Deleted item gives
      ' False, and an OnErrorDuplicate item gives True.
      Return IsEntry() Or IsError()
    End Function

    Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

      ' Both values must pass IsNumeric before CInt, so a non-numeric index or default number
      ' gives False instead of a conversion error. The comparison is numeric, so an index of "01"
      ' matches "1".
      If IsNumeric(myIndex) = False Then
        Return False
      End If
      If IsNumeric(strDefaultNo) = False Then
        Return False
      End If

      If CInt(myIndex) = CInt(strDefaultNo) Then
        Return True
      Else
        Return False
      End If
    End Function
    Public Function WhatIsMyServerType() As AuthServerType
      ' This is an exact match against the ServerType_ constants; for example, "Ntlmv2" maps to
      ' AuthServerType.Ntlmv2.
      Select Case myServerType
        Case ServerType_ActiveDirectory
          Return AuthServerType.ActiveDirectory
        Case ServerType_Ntlm
          Return AuthServerType.Ntlm
        Case ServerType_Ntlmv2
          Return AuthServerType.Ntlmv2
        Case ServerType_Nds
          Return AuthServerType.Nds
        Case ServerType_Ldap
          Return AuthServerType.Ldap
        Case ServerType_NdsOverTcpIp
          Return AuthServerType.NdsOverTcpIp
      End Select
    End Function
    Public Sub SetDefault()
      ' This restores the constructor's values for everything except Index and EditFlag, so the
      ' entry keeps its position and its edit state.
      myEntry = "False"
      myServerName = ""
      myServerType = ServerType_ActiveDirectory
      myActiveDirectoryInfo = New CActiveDirectoryInfo
      myNtlmInfo = New CNtlmInfo
      myNdsInfo = New CNdsInfo
      myLdapServerInfo = New CLdapServerInfo

    End Sub
#End Region

  End Class

End Namespace
