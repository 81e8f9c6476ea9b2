' Describes one authentication server entry: its slot (Index), an Entry flag, a server name and
' type string, and one nested settings object for each server kind, all serialized as XML. Every
' instance carries all four nested settings objects at once. ServerType is a separate string that
' WhatIsMyServerType maps to the AuthServerType enum. EditFlag records the entry's editing state,
' and IsEntry, IsEdited, IsError, IsDeleted and IsExist classify that flag. EditFlag is copied but
' left out of Equals, so two entries that differ only in edit state compare equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    ''' <para>[XMLタグ]</para>
    ''' <para>&lt;ServerName&gt;</para>
    ''' <para>[XMLタグの説明]</para>
    ''' <para>サーバー名称リスト</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo


        ''' <summary>
        ''' インデックス.
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String

        ''' <summary>
        ''' エントリー.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEntry As String

        ''' <summary>
        '''  ServerName.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerName As String

        ''' <summary>
        '''  ServerType.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerType As String

        ''' <summary>
        '''  Active Directory Info.
        ''' </summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo

        ''' <summary>
        '''  Ntlm Info.
        ''' </summary>
        ''' <remarks></remarks>
        Private myNtlmInfo As CNtlmInfo


        ''' <summary>
        '''  Nds Info.
        ''' </summary>
        ''' <remarks></remarks>
        Private myNdsInfo As CNdsInfo

        ''' <summary>
        '''  LdapServer Info.
        ''' </summary>
        ''' <remarks></remarks>
        Private myLdapServerInfo As CLdapServerInfo

        ''' <summary>
        ''' 編集フラグ.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag


        ''' <summary>
        ''' Accepted ServerType text. WhatIsMyServerType maps each constant to the matching
        ''' AuthServerType member; the constructor and SetDefault use ServerType_ActiveDirectory.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        ''' <summary>
        ''' インデックス.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' エントリー.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property
        ''' <summary>
        ''' ServerName.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal value As String)
                Me.myServerName = value
            End Set
        End Property
        ''' <summary>
        ''' ServerType.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal value As String)
                Me.myServerType = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>ActiveDirectoryInfo</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property
        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>NtlmInfo</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property
        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>NdsInfo</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property NdsInfo() As CNdsInfo
            Get
                Return myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property


        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>LdapServerInfo</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property
        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>編集フラグ.</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new entry occupies slot "1", has Entry set to the Boolean text "False" that
            ' IsEntryInfo parses, and an ActiveDirectory type with an empty name.
            myIndex = "1"
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            ' All four nested info objects are created up front because Copy and Equals call into
            ' them without null checks.
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
            ' NotRegistered is not among the states that IsEntry, IsEdited, IsError or IsDeleted
            ' test for. A fresh entry therefore answers False to all of them and to IsExist.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub
        ''' <summary>
        ''' コピーインスタンスをリターンする.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' The new entry is built from a fresh instance and then overwritten property by
            ' property.
            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo

            With objAuthenticationServerInfo

                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                ' Nested info objects go through their own Copy instead of being shared. EditFlag
                ' is copied as well, so the copy keeps the same edit state.
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
                .NtlmInfo = Me.NtlmInfo.Copy
                .NdsInfo = Me.NdsInfo.Copy
                .LdapServerInfo = Me.LdapServerInfo.Copy
                .EditFlag = Me.EditFlag

            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' 自クラスと指定オブジェクトが等しいかどうかを返します.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            ' Compares the identity and server fields in order and stops at the first difference;
            ' EditFlag is not compared. objInfo, and this instance's strings and nested objects,
            ' must be non-Nothing, because each check calls Equals on this side's value.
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

                If Not Me.NdsInfo.Equals(.NdsInfo) Then
                    Return False
                End If

                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>IsEntryInfo</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses the Entry text ("False" gives False). Unparseable text throws
                ' InvalidCastException; the setter writes back "True" or "False".
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 登録されているかを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Registered, Appended and Modified count as registered. Deleted, the error states and
            ' NotRegistered do not.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Registered, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' 編集されているかを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Appended, Modified and Deleted count as pending edits and Registered does not, so
            ' Appended and Modified entries are both registered and edited.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーの状態かを返します.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error states count here; IsExist combines this result with IsEntry.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 削除されているかを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' データが陳腐化され、繰り返し系定義でなくなる場合に使用
        ''' 登録されているデータか、エラーになったデータのときにTrueが返る
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which only read the flag. For example, Modified gives True
            ' through IsEntry and OnErrorDuplicate through IsError, while Deleted and
            ' NotRegistered give False.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Indexがデフォルトと一致しているかを返します.
        ''' </summary>
        ''' <returns>一致している場合、True</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must be numeric text before converting, so non-numeric input on either
            ' side gives False instead of a conversion error.
            If Not IsNumeric(myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' Compares numerically, so "01" matches "1". CInt rounds fractional text to the
            ' nearest even integer on ties, so "2.5" becomes 2 and matches "2".
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
        End Function

        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            ' Left at its default, so a ServerType that matches none of the constants returns the
            ' enum's zero value rather than signalling an error.
            Dim eAuthServerType As CEnumDefine.AuthServerType

            ' Each case compares the stored text with one of the six ServerType constants declared
            ' above.
            Select Case Me.myServerType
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

            Return eAuthServerType
        End Function

        ''' <summary>
        ''' 初期値を設定する.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the server description to its constructor values but keeps Index and
            ' EditFlag, so the entry stays in its slot with its edit state untouched. The nested
            ' info objects are replaced with new ones, not cleared in place.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub
    End Class
End Namespace
