' Describes one authentication server entry and a typed list of such entries for XML
' serialization. Each entry holds its slot number, an entry flag and a server type as text, plus
' four protocol settings objects. The constructor and SetDefault always create those four objects,
' so Copy and Equals can call into them directly. A separate EditFlag records the entry's editing
' state and drives IsEntry, IsEdited, IsError, IsDeleted and IsExist; it is copied but not
' compared. The list wraps CollectionBase, deep-copies through each item's Copy and combines the
' items' error and edit checks.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

#Region " Members "
        ''' <summary>
        ''' The slot number is kept as text, defaulting to 1. IsDefault compares it numerically
        ''' while Equals compares the raw text, so 01 and 1 match as default but are unequal under
        ''' Equals.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' This holds True/False text that IsEntryInfo reads through CBool.
        ''' </summary>
        Private myEntry As String
        Private myServerName As String
        ''' <summary>
        ''' This defaults to ServerType_ActiveDirectory; WhatIsMyServerType maps the text to an
        ''' AuthServerType value.
        ''' </summary>
        Private myServerType As String

        ''' <summary>
        ''' All four settings objects are kept whatever ServerType is, so switching the type leaves
        ''' the other protocols' settings in place until SetDefault replaces them.
        ''' </summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myNdsInfo As CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo
#End Region


#Region " Peoperites "
        Public Property [Index]() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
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
            Set(ByVal value As String)
                myServerName = value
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
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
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
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Copy carries this flag but Equals ignores it, so two entries in different edit states
        ''' can still compare equal.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region " Declarations "
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Creating all four protocol objects lets Copy and Equals dereference them without checks.
        ''' EditFlag starts as NotRegistered, which IsEntry, IsEdited, IsError and IsExist all
        ''' report as False.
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

#End Region

    #Region "Functions"
        ''' <summary>
        ''' Each nested settings object goes through its own Copy, so a Nothing one on this instance
        ''' throws here.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objInfo As New CAuthenticationServerInfo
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

        ''' <summary>
        ''' objInfo and this instance's four strings must be non-Nothing, and EditFlag is not
        ''' compared. Strings are compared as exact text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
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

        ''' <summary>
        ''' Determines whether [is entry].
        ''' </summary>
        ''' <returns><c>true</c> if [is entry]; otherwise, <c>false</c>.</returns>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry and Deleted does not, so a deleted row drops out. The
            ' error states are excluded here and added back by IsExist.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determines whether [is edited].
        ''' </summary>
        ''' <returns><c>true</c> if [is edited]; otherwise, <c>false</c>.</returns>
        Public Function IsEdited() As Boolean
            ' Registered is an unchanged state and so does not count as edited, while Deleted
            ' counts as an edit still to be applied.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determines whether [is error].
        ''' </summary>
        ''' <returns><c>true</c> if [is error]; otherwise, <c>false</c>.</returns>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determines whether [is deleted].
        ''' </summary>
        ''' <returns><c>true</c> if [is deleted]; otherwise, <c>false</c>.</returns>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or evaluates both calls. The result is True for Modified, Appended, Registered, OnError
        ''' and OnErrorDuplicate, and False for NotRegistered, Deleted and any state in neither
        ''' list.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function
        ''' <summary>
        ''' Determines whether [is default] [the specified string default no].
        ''' </summary>
        ''' <param name="strDefaultNo">The string default no.</param>
        ''' <returns><c>true</c> if [is default] [the specified string default no]; otherwise, <c>false</c>.</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must pass IsNumeric before CInt, so a non-numeric Index or argument
            ' returns False instead of throwing. For example, an Index of 01 and an argument of 1
            ' both convert to 1 and match.
            If Not IsNumeric(Me.myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(Me.myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Whats my type of the server.
        ''' </summary>
        ''' <returns>AuthServerType.</returns>
        Public Function WhatIsMyServerType() As AuthServerType
            ' Ntlm and Ntlmv2 are separate cases. Text that matches no constant, including
            ' Nothing, falls through to End Function, which returns AuthServerType's default
            ' value.
            Select Case Me.myServerType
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

        ''' <summary>
        ''' SetDefault resets the content but keeps Index and EditFlag, so the slot number and
        ''' editing state survive. New protocol objects replace the old ones instead of clearing
        ''' them in place.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory

            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myNdsInfo = New CNdsInfo
            Me.myLdapServerInfo = New CLdapServerInfo

        End Sub

#End Region

    #Region "Properties"
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Text that CBool cannot convert makes this getter throw InvalidCastException; the
                ' setter stores True or False text.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = value
            End Set
        End Property


#End Region
    End Class

    <XmlType("AuthenticationServerInfoList")> _
Public Class CAuthenticationServerInfoList
        Inherits System.Collections.CollectionBase

#Region "Methods"
        Public Sub New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Adds the specified value.
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <returns>System.Int32.</returns>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which the item type does not
        ''' override, so they match the same instance, not a copy with equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies this instance.
        ''' </summary>
        ''' <returns>CAuthenticationServerInfoList.</returns>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objInfo As New CAuthenticationServerInfoList
            Dim i As Integer

            ' Each item is copied through its own Copy, so a Nothing element throws.
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals the specified object info.
        ''' </summary>
        ''' <param name="objInfo">The object info.</param>
        ''' <returns><c>true</c> if the specified object info is equal, <c>false</c>.</returns>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' A Nothing list or a different length is unequal. After that, items are compared by
            ' position, so the same entries in a different order compare unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Equals is called on the other list's item, so that item and its members must be
                ' non-Nothing.
                If Not objInfo(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Determines whether this instance has error.
        ''' </summary>
        ''' <returns><c>true</c> if this instance has error; otherwise, <c>false</c>.</returns>
        Public Function IsError() As Boolean
            ' This returns True at the first item in an error state; an empty list returns False.
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Determines whether [is edited].
        ''' </summary>
        ''' <returns><c>true</c> if [is edited]; otherwise, <c>false</c>.</returns>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' This returns True at the first item that is Modified, Appended or Deleted; an
                ' empty list returns False.
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

#End Region

    End Class
End Namespace
