' Describes one authentication server entry, including its index, entry flag, name, server type
' and one settings object for each server kind. Its EditFlag tracks the entry's edit and
' registration state. The public read/write properties, including EditFlag and the four settings
' objects, are what XmlSerializer writes as an AuthenticationServerInfo element, while IsEntryInfo
' is an XmlIgnore Boolean view over Entry. The Is functions each map EditFlag values to a yes or
' no answer, and IsExist combines two of them. Copy, Equals and SetDefault each handle all four
' settings objects together.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>
        ''' Index is kept as text, but IsDefault compares it numerically, so "01" and "1" name the
        ''' same index.
        ''' </summary>
        Private myIndex As String
        Private myEntry As String
        Private myServerName As String
        Private myServerType As String
        ''' <summary>
        ''' The constructor and SetDefault create all four settings objects whatever ServerType
        ''' holds, and Copy and Equals call members on each. Setting any of them to Nothing makes
        ''' those two methods throw NullReferenceException.
        ''' </summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myNdsInfo As CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo
        ''' <summary>
        ''' Starts as NotRegistered, for which IsEntry, IsEdited, IsError, IsDeleted and IsExist all
        ''' return False. Equals does not compare it, but Copy carries it over.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' ServerType holds one of these texts, and WhatIsMyServerType maps each one to the
        ''' AuthServerType member with the same name.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        Public Sub New()
            myIndex = "1"
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property ServerName() As String
            Get
                Return (myServerName)
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return (myServerType)
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return (myActiveDirectoryInfo)
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return (myNtlmInfo)
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        Public Property NdsInfo() As CNdsInfo
            Get
                Return (myNdsInfo)
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property

        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return (myLdapServerInfo)
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property

        Public Function Copy() As CAuthenticationServerInfo
            Dim objInfo As New CAuthenticationServerInfo

            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                ' Each settings object goes through its own Copy rather than the copy being given
                ' this instance's references. EditFlag is copied too, although Equals ignores it.
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
                .NtlmInfo = Me.NtlmInfo.Copy
                .NdsInfo = Me.NdsInfo.Copy
                .LdapServerInfo = Me.LdapServerInfo.Copy
                .EditFlag = Me.EditFlag
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            With objInfo
                ' Returns at the first difference, and passing Nothing as objInfo throws here.
                ' EditFlag is not compared, so two entries that differ only in edit state are
                ' equal.
                If Me.Index.Equals(.Index) = False Then Return (False)
                If Me.Entry.Equals(.Entry) = False Then Return (False)
                If Me.ServerName.Equals(.ServerName) = False Then Return (False)
                If Me.ServerType.Equals(.ServerType) = False Then Return (False)
                If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return (False)
                If Me.NtlmInfo.Equals(.NtlmInfo) = False Then Return (False)
                If Me.NdsInfo.Equals(.NdsInfo) = False Then Return (False)
                If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then Return (False)
            End With

            Return (True)
        End Function


        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool needs Boolean or numeric text in Entry, and the constructor and SetDefault
                ' store "False".
                Return (CBool(myEntry))
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>check entry info if it is available.</summary>
        ''' <remarks>
        ''' When an info is just added or modified
        ''' </remarks>
        Public Function IsEntry() As Boolean

            ' Registered, Modified and Appended count as entries, and every other EditFlag value
            ' falls through to False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return (True)
                Case Common.CEnumDefine.EEditFlag.Appended
                    Return (True)
                Case Common.CEnumDefine.EEditFlag.Registered
                    Return (True)
            End Select

            Return (False)
        End Function

        ''' <summary>check if this info was edited or not since startup</summary>
        ''' <returns>
        ''' True : This info was edited
        ''' False: This info was NOT edited 
        ''' </returns>
        ''' <remarks>
        ''' Same to diff of IsExist.
        ''' When an info is just registered by user communication
        ''' </remarks>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry only by counting Deleted instead of Registered, so a Deleted
            ' entry is edited but not an entry, while a Registered one is an entry but not edited.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return (True)
                Case Common.CEnumDefine.EEditFlag.Appended
                    Return (True)
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return (True)
            End Select

            Return (False)
        End Function

        ''' <summary>check if this instance is on Error</summary>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError
                    Return (True)
                Case Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
            End Select

            Return False
        End Function

        ''' <summary>check if this info is determined to be deleted.</summary>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function


        ''' <summary>
        ''' check if this info already exists in device or not.
        ''' </summary>
        ''' <returns>
        ''' True :  this info is already registered in geneva or is just added or modified.
        ''' False: this info is not in geneva or was deleted.
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' For example, OnError gives IsEntry False and IsError True, so the entry exists,
            ' while Deleted gives False from both calls. Or evaluates both calls, which matters
            ' little because neither changes state.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' ret true if the strDefaultNo is same as Index 
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Non-numeric text on either side returns False instead of throwing. For example,
            ' Index "2" matches "02", but not "". CInt rounds fractions, so "1.4" matches "1", and
            ' numeric text too large for Integer throws OverflowException.
            If IsNumeric(myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If
            If (CInt(myIndex) = CInt(strDefaultNo)) Then
                Return (True)
            End If
            Return (False)
        End Function

        Public Function WhatIsMyServerType() As Common.CEnumDefine.AuthServerType
            ' If myServerType matches none of the constants, no Return runs and the function
            ' returns the zero value of AuthServerType.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return (Common.CEnumDefine.AuthServerType.ActiveDirectory)
                Case ServerType_Ntlm
                    Return (Common.CEnumDefine.AuthServerType.Ntlm)
                Case ServerType_Ntlmv2
                    Return (Common.CEnumDefine.AuthServerType.Ntlmv2)
                Case ServerType_Nds
                    Return (Common.CEnumDefine.AuthServerType.Nds)
                Case ServerType_Ldap
                    Return (Common.CEnumDefine.AuthServerType.Ldap)
                Case ServerType_NdsOverTcpIp
                    Return (Common.CEnumDefine.AuthServerType.NdsOverTcpIp)
            End Select
        End Function

        ''' <summary>
        ''' Unlike the constructor, this leaves Index and EditFlag unchanged, so the entry keeps its
        ''' slot and edit state while its content is cleared.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub

    End Class  '  "CAuthenticationServerInfo" 
End Namespace
