' Holds one authentication server slot as strings ready for XML: a slot number, a
' registered-or-not text flag, the server name, a server type string, and detail objects for
' Active Directory, NTLM and LDAP. Copy and Equals walk the same scalar fields and hand the three
' detail objects to their own Copy and Equals. A separate edit-state value drives the state
' queries, which report whether the slot holds data, was edited, is in error, was deleted or
' exists. Other helpers turn the text fields into a Boolean, a numeric slot match and an
' AuthServerType. SetDefault clears the contents but keeps the slot number and edit state.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証サーバー情報
    ''' </summary>
    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo
        ''' <summary>ActiveDirectory Server Type</summary>
        Public Const ServerType_ActiveDirectory = "ActiveDirectory"
        ''' <summary>Ntlm Server Type</summary>
        Public Const ServerType_Ntlm = "Ntlm"
        ''' <summary>Ntlmv2 Server Type</summary>
        Public Const ServerType_Ntlmv2 = "Ntlmv2"
        ''' <summary>Ldap Server Type</summary>
        Public Const ServerType_Ldap = "Ldap"

#Region "Declaration"
        ''' <summary>本体デフォルト番号</summary>
        Dim myIndex As String = "1"
        ''' <summary>登録有無</summary>
        Dim myEntry As String = "False"
        ''' <summary>サーバー名</summary>
        Dim myServerName As String = ""
        ''' <summary>サーバー種別</summary>
        Dim myServerType As String = ServerType_ActiveDirectory
        ''' <summary>Active Directory認証サーバー情報</summary>
        Dim myActiveDirectoryInfo As New CActiveDirectoryInfo
        ''' <summary>Ntlm認証サーバー情報</summary>
        Dim myNtlmInfo As New CNtlmInfo
        ''' <summary>Ldap認証サーバー情報</summary>
        Dim myLdapServerInfo As New CLdapServerInfo

        ''' <summary>編集状態</summary>
        Dim myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "Property"
        ''' <summary>本体デフォルト番号</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                ' Stored as given; the text is read as a number only by IsDefault and
                ' IsAlternateServer, and both return False when it is not numeric.
                myIndex = Value
            End Set
        End Property
        ''' <summary>登録有無</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                ' Kept as text so it serializes as written; IsEntryInfo parses this same field
                ' with CBool, so text that CBool cannot convert makes that getter throw
                ' InvalidCastException.
                myEntry = Value
            End Set
        End Property
        ''' <summary>サーバー名</summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        ''' <summary>サーバー種別</summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                ' WhatIsMyServerType maps only the exact strings of the four ServerType_
                ' constants; any other text falls through its Select Case.
                myServerType = Value
            End Set
        End Property
        ''' <summary>Active Directory認証サーバー情報</summary>
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                ' Replaces the reference outright; Copy and Equals call methods on this object, so
                ' it must not be left as Nothing.
                myActiveDirectoryInfo = Value
            End Set
        End Property
        ''' <summary>Ntlm認証サーバー情報</summary>
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                myNtlmInfo = Value
            End Set
        End Property
        ''' <summary>Ldap認証サーバー情報</summary>
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                myLdapServerInfo = Value
            End Set
        End Property

        ''' <summary>編集状態</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                ' Not marked XmlIgnore, so the edit state is written to and read from XML along
                ' with the data fields.
                myEditFlag = Value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' The detail objects are duplicated through their own Copy rather than assigned, so
            ' the new instance does not share those references; strings and the enum are assigned
            ' directly.
            Dim objNewInstance As New CAuthenticationServerInfo
            With objNewInstance
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                .EditFlag = Me.EditFlag
            End With
            Return objNewInstance
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Stops at the first differing field. Strings use ordinal, case-sensitive
            ' String.Equals, so Index "1" and "01" differ here although IsDefault treats them as
            ' equal. EditFlag is not compared, so entries differing only in edit state are equal.
            ' objInfo and this instance's string fields must not be Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then
                    Return False
                End If
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then
                    Return False
                End If
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "Additional Method for XML"
        ''' <summary>
        ''' xml serialize時は無視される.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses the text, e.g. Entry "True" gives True and "False" gives False.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) yields "True", so a value set here reads back unchanged through the
                ' getter.
                Me.myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 保持するデータが登録されているか(EditFlag the check of Entry Or Modify Or Append)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as holding data; Deleted, NotRegistered and
            ' the error states give False.
            Dim result As Boolean = False
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    result = True
                Case Else
                    'Do Nothing
            End Select
            Return result
        End Function

        ''' <summary>
        ''' 変更があったか(EditFlag the check of Modify or Append or Delete)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit here even though IsEntry excludes it, while Registered,
            ' which IsEntry includes, does not.
            Dim result As Boolean = False
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
                    'Do Nothing
            End Select
            Return result
        End Function

        ''' <summary>
        ''' データが存在しエラーの状態か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim result As Boolean = False
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    result = True
                Case Else

            End Select
            Return result
        End Function

        ''' <summary>
        ''' EditFlag the check of Deleted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Dim result As Boolean = False
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    result = True
                Case Else
                    'Do Nothing
            End Select
            Return result
        End Function

        ''' <summary>
        ''' EditFlag the False of NotRegistered or Deleted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' e.g. OnErrorDuplicate gives False from IsEntry but True from IsError, so it counts
            ' as existing, while Deleted and NotRegistered give False from both. Or evaluates both
            ' calls, which only read the flag.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' 本体デフォルト番号か確認を行う.
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides are compared as numbers, not text: Index "1" with argument "01" gives
            ' True, and a non-numeric side such as "" or "A" gives False before CInt runs. CInt
            ' rounds fractional text to the nearest even integer, so "1.5" matches "2".
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            If CInt(Me.myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 自インスタンスは副サーバーの1~5番目か確認する( Index 1:MainServer, 2~6:副サーバー番号 )
        ''' </summary>
        ''' <param name="strAlternateServerNumber">副サーバー番号</param>
        ''' <returns></returns>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            ' Same numeric comparison as IsDefault with no range check, so any equal numbers
            ' match, e.g. Index "7" with argument "7" gives True.
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strAlternateServerNumber) Then
                Return False
            End If
            If CInt(Me.myIndex) = CInt(strAlternateServerNumber) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 自SwitchのServerType返却
        ''' </summary>
        ''' <returns>ServerType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyServerType() As AuthServerType
            ' Stays unassigned if myServerType matches none of the four constants, so an unknown
            ' or empty type string returns the enum's zero value instead of raising an error.
            Dim result As AuthServerType

            Select Case (Me.myServerType)
                Case ServerType_ActiveDirectory
                    result = AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    result = AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    result = AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    result = AuthServerType.Ldap
            End Select
            Return result
        End Function

        ''' <summary>
        ''' 登録有無以外を初期値にする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Index and EditFlag are left untouched, so the slot keeps its number and edit state;
            ' the detail objects are replaced with new instances rather than cleared in place, so
            ' copies taken earlier are unaffected.
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory

            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo
        End Sub
#End Region
    End Class

End Namespace
