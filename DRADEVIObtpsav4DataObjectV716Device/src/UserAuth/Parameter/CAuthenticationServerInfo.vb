' Holds one authentication server entry as an XML-serializable record, made of a slot index, an
' entry flag stored as text, a server type name and one settings object per server kind (Active
' Directory, NTLM, LDAP). An edit-state flag drives the Is* queries: IsEntry, IsEdited, IsError
' and IsDeleted each test it against a fixed set of states, and IsExist combines two of them.
' SetDefault clears the settings but keeps Index and EditFlag. Copy and Equals cover the same
' fields, except that Equals ignores EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


    ''' <summary>
    ''' Authentication Server information
    ''' the object has authentication server information
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo
        ''' <summary>
        ''' Index and Entry are kept as strings: Index is parsed only by IsDefault and
        ''' IsAlternateServer, and Entry by IsEntryInfo.
        ''' </summary>
        Private myIndex As String
        Private myEntry As String
        Private myServerName As String
        Private myServerType As String
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myLdapServerInfo As CLdapServerInfo
        Private myEditFlag As EEditFlag


        ''' <summary>
        ''' These strings are what ServerType holds. WhatIsMyServerType maps them to AuthServerType,
        ''' so a new server kind needs a constant here and a case there.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"


        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property


        Public Property Entry() As String
            Get
                Entry = myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' ServerName is not written to XML. After deserialization it keeps the empty string set by
        ''' the constructor.
        ''' </summary>
        <XmlIgnore()> _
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


        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property


        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property


        Public Sub New()
            Me.myIndex = "1"
            ' Entry must stay a string that CBool can parse, because IsEntryInfo converts it on
            ' every read.
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo
            ' A new record starts as NotRegistered, so IsEdited is true and IsEntry is false until
            ' the flag changes.
            Me.myEditFlag = EEditFlag.NotRegistered
        End Sub


        ''' <summary>
        ''' Each nested settings object goes through its own Copy method. EditFlag is carried
        ''' across, so the copy reports the same state as the source.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objInfo As New CAuthenticationServerInfo

            objInfo.Index = Me.Index
            objInfo.Entry = Me.Entry
            objInfo.ServerName = Me.ServerName
            objInfo.ServerType = Me.ServerType
            objInfo.ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
            objInfo.NtlmInfo = Me.NtlmInfo.Copy
            objInfo.LdapServerInfo = Me.LdapServerInfo.Copy
            objInfo.EditFlag = Me.EditFlag

            Return objInfo
        End Function


        ''' <summary>
        ''' EditFlag is not compared, so two records that differ only in edit state are equal. Entry
        ''' is compared without regard to case, so "true" matches "True". All other strings use
        ''' case-sensitive String.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            If Not Me.Index.Equals(objInfo.Index) Then
                Return False
            End If
            If Not Me.Entry.ToUpper.Equals(objInfo.Entry.ToUpper) Then
                Return False
            End If
            If Not Me.ServerName.Equals(objInfo.ServerName) Then
                Return False
            End If
            If Not Me.ServerType.Equals(objInfo.ServerType) Then
                Return False
            End If
            If Not Me.ActiveDirectoryInfo.Equals(objInfo.ActiveDirectoryInfo) Then
                Return False
            End If
            If Not Me.NtlmInfo.Equals(objInfo.NtlmInfo) Then
                Return False
            End If
            If Not Me.LdapServerInfo.Equals(objInfo.LdapServerInfo) Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Gives a Boolean view of the Entry string and is left out of XML so Entry is serialized
        ''' only once. Setting True stores "True". Reading a non-Boolean string such as "1" throws,
        ''' because CBool on a string accepts only "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                Me.myEntry = CStr(value)
            End Set
        End Property


        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.NotEdited, EEditFlag.Edited, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' NotRegistered counts as edited alongside Edited, so records never sent yet are treated
        ''' as pending changes.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.NotRegistered, EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.DeleteError, EEditFlag.RegisterError
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' This is true for NotEdited, Edited and Registered through IsEntry, and for DeleteError
        ''' and RegisterError through IsError. Or evaluates both calls.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function


        ''' <summary>
        ''' Both values must pass IsNumeric before CInt, so text such as "" or "abc" gives False
        ''' instead of a conversion error. The comparison is numeric, so Index "01" matches
        ''' strDefaultNo "1".
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            Return (CInt(Me.myIndex) = CInt(strDefaultNo))
        End Function

        ''' <summary>
        ''' Uses the same numeric comparison as IsDefault, applied to an alternate server number.
        ''' </summary>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean

            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strAlternateServerNumber) Then
                Return False
            End If

            Return (CInt(Me.myIndex) = CInt(strAlternateServerNumber))
        End Function


        Public Function WhatIsMyServerType() As AuthServerType
            ' A ServerType string matching no constant falls through the Select, and the function
            ' returns the default value of AuthServerType.
            Select Case Me.myServerType
                Case ServerType_ActiveDirectory
                    Return AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return AuthServerType.Ldap
            End Select

        End Function

        ''' <summary>
        ''' Unlike the constructor, this leaves Index and EditFlag as they are. The slot keeps its
        ''' number and state while its contents are reset to the Active Directory defaults.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo
        End Sub

    End Class

End Namespace
