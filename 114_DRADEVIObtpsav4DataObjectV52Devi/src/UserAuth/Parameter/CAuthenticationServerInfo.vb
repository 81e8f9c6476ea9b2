' Describes one authentication server entry for XML serialization: an index, registration text, a
' server name, a server type, and detail objects for Active Directory, NTLM, NDS and LDAP. A
' CollectionBase list holds such entries. An EditFlag records each entry's editing state, which
' IsEntry, IsEdited, IsError, IsDeleted and IsExist classify; the list's IsError and IsEdited
' report whether any element does. Copy on both types builds new objects, calling Copy on each
' detail object and each element, and Equals compares field by field or element by element in
' order. WhatIsMyServerType maps the ServerType text onto the AuthServerType enumeration.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CAuthenticationServerInfoクラス：AuthenticationServerInfoデータ属性クラス
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        '*XML変換対象*
        Private myIndex As String
        ''' <summary>
        ''' "True"/"False" text that IsEntryInfo reads with CBool; the constructor and SetDefault
        ''' both set it to "False".
        ''' </summary>
        Private myEntry As String
        Private myServerName As String
        ''' <summary>
        ''' Expected to hold one of the ServerType_ constants; WhatIsMyServerType converts it to the
        ''' enumeration.
        ''' </summary>
        Private myServerType As String
        ''' <summary>
        ''' All four detail objects are created by the constructor whatever ServerType is. Copy and
        ''' Equals dereference each one, so none may be Nothing.
        ''' </summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myNdsInfo As CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo

        '*XML変換対象外*
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' The only texts WhatIsMyServerType recognizes; any other ServerType falls through to its
        ''' final Return.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

#Region "Public Property"

        '//******************************************************************************************
        '//    インデックス
        '//******************************************************************************************
        Public Property Index() As String
            Get
                Return (Me.myIndex)
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    登録状態
        '//******************************************************************************************
        Public Property Entry() As String
            Get
                Return (Me.myEntry)
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    サーバー名
        '//******************************************************************************************
        Public Property ServerName() As String
            Get
                Return (Me.myServerName)
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    サーバーの種類
        '//******************************************************************************************
        Public Property ServerType() As String
            Get
                Return (Me.myServerType)
            End Get
            Set(ByVal Value As String)
                Me.myServerType = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    ActiveDirectoryサーバー情報
        '//******************************************************************************************
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return (Me.myActiveDirectoryInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                Me.myActiveDirectoryInfo = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    NTLM Admin 記録情報
        '//******************************************************************************************
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return (Me.myNtlmInfo)
            End Get
            Set(ByVal Value As CNtlmInfo)
                Me.myNtlmInfo = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    NDS/NDS over TCP/IP 記録情報
        '//******************************************************************************************
        Public Property NdsInfo() As CNdsInfo
            Get
                Return (Me.myNdsInfo)
            End Get
            Set(ByVal Value As CNdsInfo)
                Me.myNdsInfo = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    LDAP Auth 記録情報
        '//******************************************************************************************
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return (Me.myLdapServerInfo)
            End Get
            Set(ByVal Value As CLdapServerInfo)
                Me.myLdapServerInfo = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    編集状態
        '//******************************************************************************************
        Public Property EditFlag() As EEditFlag
            Get
                ' The editing state that IsEntry, IsEdited, IsError and IsDeleted read; this is
                ' separate from the Entry string behind IsEntryInfo.
                Return (Me.myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The starting EditFlag is NotRegistered, which IsEntry, IsEdited, IsError and IsDeleted
        ''' all report as False, so a new entry neither exists nor counts as edited.
        ''' </summary>
        Public Sub New()
            Index = "1"
            Entry = "False"
            ServerName = ""
            ServerType = ServerType_ActiveDirectory
            ActiveDirectoryInfo = New CActiveDirectoryInfo
            NtlmInfo = New CNtlmInfo
            NdsInfo = New CNdsInfo
            LdapServerInfo = New CLdapServerInfo
            EditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' Copies EditFlag as well, and replaces each detail object with that object's own Copy
        ''' instead of sharing the reference.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objInfo As New CAuthenticationServerInfo
            With (objInfo)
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
        ''' Compares eight fields in order and stops at the first difference. EditFlag is not
        ''' compared, so a Registered entry and a Modified entry with the same data are equal.
        ''' objInfo and this instance's strings must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            With (objInfo)
                If Not Me.Index.Equals(.Index) Then
                    Return False
                ElseIf Not Me.Entry.Equals(.Entry) Then
                    Return False
                ElseIf Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                ElseIf Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                ElseIf Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then
                    Return False
                ElseIf Not Me.NtlmInfo.Equals(.NtlmInfo) Then
                    Return False
                ElseIf Not Me.NdsInfo.Equals(.NdsInfo) Then
                    Return False
                ElseIf Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reads the Entry string, not EditFlag. CBool accepts "True"/"False" or numeric text and
        ''' throws on other text; the setter always writes "True" or "False".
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
        ''' Deleted gives False here even though IsEdited counts it, so a deleted entry no longer
        ''' counts as registered.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Registered, NotRegistered and the error states give False; only the three pending-change
        ''' states count.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Both error states count, so a duplicate error is treated like any other error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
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
        ''' Or evaluates both calls; for example, Deleted gives False and OnErrorDuplicate gives
        ''' True.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>
        ''' Both values must pass IsNumeric before they are converted with CInt and compared as
        ''' numbers, so Index "01" matches "1". Numeric text beyond the Integer range passes
        ''' IsNumeric but makes CInt throw OverflowException.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If Not IsNumeric(Me.myIndex) Then
                Return False
            ElseIf Not IsNumeric(strDefaultNo) Then
                Return False
            Else
                If CInt(myIndex) = CInt(strDefaultNo) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' Unrecognized text skips every case and reaches Return Nothing, which becomes the
        ''' enumeration's zero value rather than an error.
        ''' </summary>
        Public Function WhatIsMyServerType() As AuthServerType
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
            Return Nothing
        End Function

        ''' <summary>
        ''' Resets the same fields the constructor does but leaves Index and EditFlag untouched, so
        ''' the entry keeps its slot and its editing state.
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


    End Class

    ''' <summary>
    ''' A typed wrapper over CollectionBase's inner List; Item casts each element with DirectCast,
    ''' and an index out of range throws ArgumentOutOfRangeException from the inner list.
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase
        Public Sub New()
        End Sub

#Region "Default Property"

        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return DirectCast(Me.List.Item(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                Me.List.Item(index) = value
            End Set
        End Property

#End Region

#Region "Add Method"

        ''' <summary>
        ''' Appends the entry and returns its position.
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.Add(value)
        End Function

#End Region

#Region "IndexOf Method"

        ''' <summary>
        ''' The inner list matches items through Object.Equals, which the typed Equals on the entry
        ''' does not override, so IndexOf, Remove and Contains find the same instance rather than an
        ''' equal-valued copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

#End Region

#Region "Insert Method"

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

#End Region

#Region "Remove Method"

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            Me.List.Remove(value)
        End Sub

#End Region

#Region "Contains Method"

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region "Copy Method"

        ''' <summary>
        ''' Builds a new list of element copies in the same order; an empty list yields an empty
        ''' list.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objInfo As New CAuthenticationServerInfoList
            For intCnt As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(intCnt).Copy)
            Next
            Return objInfo
        End Function

#End Region

#Region "Equals Method"

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares position by position, so
        ''' the same entries in another order are unequal; two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            ElseIf (objInfo.Count <> Me.Count) Then
                Return False
            Else
                For intCnt As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(intCnt).Equals(Me.Item(intCnt)) Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function

#End Region

#Region "Public IsError Method"

        ''' <summary>
        ''' Stops at the first element in an error state; an empty list gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For Idx As Integer = 0 To (Me.Count - 1)
                If (Me(Idx).IsError) Then
                    Return True
                End If
            Next Idx
            Return False
        End Function

#End Region

#Region "Public IsEdited Method"

        ''' <summary>
        ''' Stops at the first element with a pending change; an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For Idx As Integer = 0 To (Me.Count - 1)
                If (Me(Idx).IsEdited) Then
                    Return True
                End If
            Next Idx
            Return False
        End Function

#End Region

    End Class

End Namespace
