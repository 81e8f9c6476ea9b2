' Describes one authentication server entry and a typed list of such entries, both
' XML-serializable. Each entry keeps its chosen server type as text, one settings object for every
' server type, and an edit flag that IsEntry, IsEdited, IsError and IsDeleted read to tell
' registered, changed, deleted and failed entries apart. The list wraps CollectionBase with typed
' members and answers copy, ordered comparison and any-entry edit or error questions by walking
' its items in index order and delegating to each entry.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace UserAuth.Parameter

    <XmlType("AuthenticationServerInfo")>
    Public Class CAuthenticationServerInfo

#Region "メンバー変数定義"
        ''' <summary>
        ''' Index is a slot number held as text; IsDefault compares it numerically, Equals as exact
        ''' text.
        ''' </summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' True/False text that IsEntryInfo converts with CBool; it is separate from the edit flag.
        ''' </summary>
        Private myEntry As String = "False"
        Private myServerName As String = ""
        Private myServerType As String = ServerType_ActiveDirectory
        ''' <summary>
        ''' Settings for all four server kinds exist at once; ServerType selects which applies,
        ''' while Copy, Equals and SetDefault handle all four regardless.
        ''' </summary>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo = New CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo = New CNtlmInfo
        Private myNdsInfo As CNdsInfo = New CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo = New CLdapServerInfo
        ''' <summary>
        ''' A new entry starts as NotRegistered, which IsEntry, IsEdited, IsError and IsDeleted all
        ''' read as False.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        '認証サーバ種別
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region

#Region "プロパティ定義"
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

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
#End Region

#Region "コピー"
        '========================================================================================
        '機能：自身のコピーを生成する
        '引数：なし
        '戻値：コピーオブジェクト
        '========================================================================================
        Public Function Copy() As CAuthenticationServerInfo
            ' Duplicates every property including EditFlag; each settings object goes through its
            ' own Copy instead of sharing this entry's reference.
            Dim objInfo As New CAuthenticationServerInfo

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

        '========================================================================================
        '機能：受け取った情報と自身が等しいかを返す
        '引数：(In)objInfo   比較対象情報
        '戻値：True：等しい、False：等しくない
        '========================================================================================
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Compares the same properties as Copy except EditFlag, so entries differing only in
            ' edit state are equal. Text compares exactly and case-sensitively, so Index "01"
            ' differs from "1" here although IsDefault treats them alike.
            With objInfo
                If Index.Equals(.Index) = False Then Return False
                If Entry.Equals(.Entry) = False Then Return False
                If ServerName.Equals(.ServerName) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
                If NtlmInfo.Equals(.NtlmInfo) = False Then Return False
                If NdsInfo.Equals(.NdsInfo) = False Then Return False
                If LdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
                Return True

            End With
        End Function

#End Region

#Region "エントリー情報取得"
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Reads the Entry text, not the edit flag; CBool throws InvalidCastException if
                ' Entry holds text that is neither Boolean nor numeric.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified mean the entry is in use; Deleted, and any
            ' unlisted flag such as NotRegistered or the error flags, ends with the function's
            ' default value False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Deleted, Appended and Modified give True; Registered, NotRegistered and the
                ' error flags give False.
                Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both OnError and OnErrorDuplicate count as errors; every other flag gives False.
                Case CEnumDefine.EEditFlag.OnErrorDuplicate, CEnumDefine.EEditFlag.OnError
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

        Public Function IsExist() As Boolean
            ' For example, OnErrorDuplicate gives IsEntry False but IsError True, so IsExist is
            ' True, while Deleted or NotRegistered give False. Or evaluates both calls, which only
            ' read the flag.
            Return IsEntry() Or IsError()
        End Function

        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must be numeric text and are compared as integers, so "01" matches "1";
            ' CInt rounds fractional text and throws OverflowException for values outside the
            ' Integer range.
            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then Return True
            Return False
        End Function
#End Region

#Region "サーバタイプ"
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            ' Matches the stored text exactly and case-sensitively; any other string, including
            ' empty, reaches the end and returns the enum's zero value.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Nds
                    Return CEnumDefine.AuthServerType.Nds
                Case ServerType_Ldap
                    Return CEnumDefine.AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    Return CEnumDefine.AuthServerType.NdsOverTcpIp
            End Select
        End Function
#End Region

#Region "デフォルト化"
        Public Sub SetDefault()
            ' Resets the server settings to the same values a new instance has, but leaves Index
            ' and EditFlag untouched, so the entry keeps its slot and edit state.
            Me.Entry = "False"
            Me.ServerName = ""
            Me.ServerType = ServerType_ActiveDirectory
            Me.ActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.NtlmInfo = New CNtlmInfo
            Me.NdsInfo = New CNdsInfo
            Me.LdapServerInfo = New CLdapServerInfo
        End Sub

#End Region

    End Class

    <XmlType("AuthenticationServerInfoList")>
    Public Class CAuthenticationServerInfoList : Inherits CollectionBase

#Region "コンストラクタ"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "エラー情報"
        Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' CType throws InvalidCastException if the underlying list holds an object of
                ' another type; an index out of range throws from the list.
                Return CType(List.Item(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position at which the entry was stored.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "コピー"
        Public Function Copy() As CAuthenticationServerInfoList
            ' Builds a new list in the same order from each entry's Copy, which creates a new
            ' CAuthenticationServerInfo for every item.
            Dim objInfo As New CAuthenticationServerInfoList
            For i As Integer = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
#End Region

#Region "比較"
        '========================================================================================
        '機能：等しいかを返す
        '引数：(In)objInfo   比較対象オブジェクト
        '戻値：True：等しい、False：等しくない
        '========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            '要素数が異なればFalse
            If objInfo Is Nothing Then Return False
            ' Comparison is by position, so the same entries in a different order are unequal;
            ' each pair uses CAuthenticationServerInfo.Equals, which ignores edit flags.
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    '各要素が異なればFalse
                    Return False
                End If
            Next

            Return True
        End Function

        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                ' Returns True at the first entry with an error flag; an empty list gives False.
                If Me.Item(i).IsError() = True Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                ' Returns True at the first entry flagged Deleted, Appended or Modified; an empty
                ' list gives False.
                If Me.Item(i).IsEdited() = True Then Return True
            Next
            Return False
        End Function

#End Region

    End Class


End Namespace
