' Describes one authentication server entry. It holds a numeric-text index, an Entry switch kept
' as "True"/"False" text, a server type string, and one detail object for each of the three kinds
' of server setting. All three detail objects are held whatever the type. An EditFlag records the
' entry's edit state, and the IsEntry, IsEdited, IsError, IsDeleted and IsExist queries classify
' that state. Copy deep-copies the detail objects, Equals compares everything except EditFlag, and
' SetDefault clears the entry but keeps its index and edit state.
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlTypeAttribute(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo
        Inherits Object

#Region "member variables"

        ''' <summary>
        ''' Kept as text; IsDefault and IsAlternateServer compare it numerically, so "01" and "1"
        ''' match there but not in Equals.
        ''' </summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' Boolean kept as text; IsEntryInfo converts with CBool and writes back CStr(True/False),
        ''' i.e. "True" or "False".
        ''' </summary>
        Private myEntry As String = "False"
        Private myServerName As String = ""
        Private myServerType As String = ServerType_ActiveDirectory
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo()
        Private myNtlmInfo As New CNtlmInfo()
        Private myLdapServerInfo As New CLdapServerInfo()

        ''' <summary>
        ''' NotRegistered is in none of the Select lists below, so a new instance answers False to
        ''' IsEntry, IsEdited, IsError, IsDeleted and IsExist.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = _
            Device.Common.CEnumDefine.EEditFlag.NotRegistered

#End Region


#Region "constant values"

        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"

#End Region


#Region "public properties"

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
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Not written to or read from XML, so after deserialization this stays "" until code sets
        ''' it.
        ''' </summary>
        <XmlIgnore()> _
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
            Set(ByVal Value As String)
                myServerType = Value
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
            Set(ByVal Value As CNtlmInfo)
                myNtlmInfo = Value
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
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region

#Region "methods"


        ''' <summary>
        ''' The three detail objects are copied through their own Copy, so the result shares no
        ''' mutable state with this instance; EditFlag is carried over as well.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objDest As New CAuthenticationServerInfo()
            With objDest
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                .EditFlag = Me.EditFlag
            End With

            Return objDest

        End Function

        ''' <summary>
        ''' Overloads the typed form, not Object.Equals; the argument and the string fields must be
        ''' non-Nothing. EditFlag is not compared, so two entries differing only in edit state are
        ''' equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            Dim objSrc As CAuthenticationServerInfo
            objSrc = objInfo

            If Not Me.Index.Equals(objSrc.Index) Then
                Return False
            End If

            ' Compared case-insensitively: "false" and "False" match, since CBool reads either the
            ' same way.
            If Not Me.Entry.ToUpper.Equals(objSrc.Entry.ToUpper) Then
                Return False
            End If

            If Not Me.ServerName.Equals(objSrc.ServerName) Then
                Return False
            End If

            If Not Me.ServerType.Equals(objSrc.ServerType) Then
                Return False
            End If

            If Not Me.ActiveDirectoryInfo.Equals(objSrc.ActiveDirectoryInfo) Then
                Return False
            End If

            If Not Me.NtlmInfo.Equals(objSrc.NtlmInfo) Then
                Return False
            End If

            If Not Me.LdapServerInfo.Equals(objSrc.LdapServerInfo) Then
                Return False
            End If

            objSrc = Nothing
            Return True

        End Function

        ''' <summary>
        ''' CBool accepts "True"/"False" in any case and numeric text ("0" is False, "1" is True);
        ''' other text throws InvalidCastException. The setter always stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Registered, Appended and Modified count as present. Deleted is left out, so an entry
        ''' marked for deletion is not an entry.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Deleted counts as edited, while Registered does not, because nothing has changed since
        ''' it was stored.
        ''' </summary>
        Public Function IsEdited() As Boolean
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
        ''' Both error states, including the duplicate variant, count here; IsExist treats them as
        ''' present.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or is not short-circuit, so both checks always run; neither has side effects.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' Both sides must pass IsNumeric, or the result is False: Index "01" against "1" gives
        ''' True, and "A" gives False. CType rounds decimal text, so "1.6" matches 2. Numeric text
        ''' outside the Integer range throws OverflowException.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If (Not Microsoft.VisualBasic.IsNumeric(Me.myIndex)) Then
                Return False
            End If

            If (Not Microsoft.VisualBasic.IsNumeric(strDefaultNo)) Then
                Return False
            End If

            If (CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer)) Then        'idを比較
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Uses the same numeric matching as IsDefault, against an alternate server number instead
        ''' of the default number.
        ''' </summary>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            If (Not Microsoft.VisualBasic.IsNumeric(Me.myIndex)) Then
                Return False
            End If

            If (Not Microsoft.VisualBasic.IsNumeric(strAlternateServerNumber)) Then
                Return False
            End If

            If (CType(Me.myIndex, Integer) = CType(strAlternateServerNumber, Integer)) Then        'idを比較
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' The match is exact and case-sensitive. Text other than the four constants falls out of
        ''' the Select with no Return, so the function yields the enum's zero value.
        ''' </summary>
        Public Function WhatIsMyServerType() As Device.Common.CEnumDefine.AuthServerType
            Select Case Me.myServerType
                Case ServerType_ActiveDirectory
                    Return Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return Device.Common.CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return Device.Common.CEnumDefine.AuthServerType.Ldap
            End Select
        End Function

        ''' <summary>
        ''' Index and EditFlag are left alone. The detail objects are replaced rather than cleared,
        ''' so references obtained earlier keep their old contents.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo()
            Me.myNtlmInfo = New CNtlmInfo()
            Me.myLdapServerInfo = New CLdapServerInfo()
        End Sub

#End Region

    End Class
End Namespace
