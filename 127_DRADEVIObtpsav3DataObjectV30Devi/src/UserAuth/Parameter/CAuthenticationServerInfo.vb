' Describes one authentication server entry: an index, an entry flag stored as text, a server name
' and type, one nested settings object per supported server kind, and an edit flag recording the
' entry's state during editing. All four nested settings objects exist at once whatever ServerType
' says; WhatIsMyServerType turns the type string into an enum value that callers can use to choose
' the relevant one. The Is* functions sort EditFlag into groups (present, edited, error, deleted)
' that the list class aggregates. Copy and Equals walk the nested objects through their own Copy
' and Equals. The edit-flag and server-type enums come from CEnumDefine in the imported Common
' namespace.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>認証サーバー設定</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>サーバー種類定義(ActiveDirectory)</summary>
        ''' <remarks></remarks>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>サーバー種類定義(Ntlm)</summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ntlm As String = "Ntlm"

        ''' <summary>サーバー種類定義(Ntlmv2)</summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>サーバー種類定義(Nds)</summary>
        ''' <remarks></remarks>
        Public Const ServerType_Nds As String = "Nds"

        ''' <summary>サーバー種類定義(Ldap)</summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ldap As String = "Ldap"

        ''' <summary>内部格納変数(Index)</summary>
        ''' <remarks></remarks>
        Private myIndex As String

        ''' <summary>内部格納変数(Entry)</summary>
        ''' <remarks></remarks>
        Private myEntry As String

        ''' <summary>内部格納変数(ServerName)</summary>
        ''' <remarks></remarks>
        Private myServerName As String

        ''' <summary>内部格納変数(ServerType)</summary>
        ''' <remarks></remarks>
        Private myServerType As String

        ''' <summary>内部格納変数(ActiveDirectoryInfo)</summary>
        ''' <remarks></remarks>
        Private myActiveDirectoryInfo As CActiveDirectoryInfo

        ''' <summary>内部格納変数(NtlmInfo)</summary>
        ''' <remarks></remarks>
        Private myNtlmInfo As CNtlmInfo

        ''' <summary>内部格納変数(NdsInfo)</summary>
        ''' <remarks></remarks>
        Private myNdsInfo As CNdsInfo

        ''' <summary>内部格納変数(LdapServerInfo)</summary>
        ''' <remarks></remarks>
        Private myLdapServerInfo As CLdapServerInfo

        ''' <summary>内部格納変数(EditFlag)</summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>プロパティ(Index)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        ''' <summary>プロパティ(Entry)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Set(ByVal value As String)
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        ''' <summary>プロパティ(ServerName)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Set(ByVal value As String)
                myServerName = value
            End Set
            Get
                Return myServerName
            End Get
        End Property

        ''' <summary>プロパティ(ServerType)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Set(ByVal value As String)
                ' ServerType is stored without checks; only the five ServerType_ constants map to
                ' an enum value in WhatIsMyServerType.
                myServerType = value
            End Set
            Get
                Return myServerType
            End Get
        End Property

        ''' <summary>プロパティ(ActiveDirectoryInfo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
            Get
                Return myActiveDirectoryInfo
            End Get
        End Property

        ''' <summary>プロパティ(NtlmInfo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NtlmInfo() As CNtlmInfo
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
            Get
                Return myNtlmInfo
            End Get
        End Property

        ''' <summary>プロパティ(NdsInfo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NdsInfo() As CNdsInfo
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
            Get
                Return myNdsInfo
            End Get
        End Property

        ''' <summary>プロパティ(LdapServerInfo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LdapServerInfo() As CLdapServerInfo
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
            Get
                Return myLdapServerInfo
            End Get
        End Property

        ''' <summary>プロパティ(EditFlag)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        '==========================================================================
        '---オリジナルメソッド
        '==========================================================================

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A fresh entry gets index "1", Entry "False" and ActiveDirectory as its type, with
            ' all four server-kind settings created so Copy and Equals can call into them.
            ' EditFlag starts as NotRegistered, for which IsEntry, IsEdited, IsError and IsDeleted
            ' all return False.
            myIndex = "1"
            myEntry = "False"
            myServerName = ""

            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myNdsInfo = New CNdsInfo()
            myLdapServerInfo = New CLdapServerInfo()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End Sub

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' Deep copy: nested settings are cloned through their Copy, and EditFlag is carried
            ' over as well, so the copy keeps the original's edit state.
            Dim wAuthenticationServerInfo As CAuthenticationServerInfo
            wAuthenticationServerInfo = New CAuthenticationServerInfo()
            With wAuthenticationServerInfo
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
            Return wAuthenticationServerInfo
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            ' Compares Index, Entry, ServerName and ServerType as ordinal text, then the four
            ' nested settings objects. EditFlag is not compared, so an entry marked Modified still
            ' equals its copy reset to Registered. Index is compared as text here, so "1" and "01"
            ' differ, unlike in IsDefault.
            With objInfo
                If (Me.Index.Equals(.Index) = False) Then
                    Return False
                End If
                If (Me.Entry.Equals(.Entry) = False) Then
                    Return False
                End If
                If (Me.ServerName.Equals(.ServerName) = False) Then
                    Return False
                End If

                If (Me.ServerType.Equals(.ServerType) = False) Then
                    Return False
                End If
                If (Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False) Then
                    Return False
                End If
                If (Me.NtlmInfo.Equals(.NtlmInfo) = False) Then
                    Return False
                End If
                If (Me.NdsInfo.Equals(.NdsInfo) = False) Then
                    Return False
                End If
                If (Me.LdapServerInfo.Equals(.LdapServerInfo) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>プロパティ(IsEntryInfo)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Set(ByVal value As Boolean)
                ' IsEntryInfo is the Boolean view of the Entry text and is separate from IsEntry,
                ' which looks at EditFlag.
                myEntry = CStr(value)
            End Set
            Get
                ' CBool needs Entry to hold Boolean or numeric text: the "False" default converts,
                ' while an empty string throws InvalidCastException.
                Return CBool(myEntry)
            End Get
        End Property

        ''' <summary>
        ''' 編集フラグが『登録済み/変更/新規追加』であるか返す
        ''' </summary>
        ''' <returns>編集フラグが『登録済み/変更/新規追加』ならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for Registered, Modified and Appended; any other flag, such as Deleted or
            ' NotRegistered, gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグが『変更/新規追加/削除』であるか返す
        ''' </summary>
        ''' <returns>編集フラグが『変更/新規追加/削除』ならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Groups the flags for a pending change: Deleted, Modified and Appended. Registered
            ' counts as present but unchanged, so it passes IsEntry and fails here.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted _
                    , CEnumDefine.EEditFlag.Modified _
                    , CEnumDefine.EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグがエラーであるか返す
        ''' </summary>
        ''' <returns>編集フラグがエラーならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors; the list's IsError returns True
            ' if any element falls here.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError _
                    , CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグが削除であるか返す
        ''' </summary>
        ''' <returns>編集フラグが削除ならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted is the one flag that IsEdited accepts and IsEntry rejects.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグが『登録済み/変更/新規追加』またはエラーであるか返す
        ''' </summary>
        ''' <returns>編集フラグが『登録済み/変更/新規追加』またはエラーならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' An entry in error counts as existing alongside Registered, Modified and Appended. Or
            ' evaluates both calls, and each only reads EditFlag.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Indexが指定の番号と一致するか返す
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns>Indexが指定の番号と一致するならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric before conversion, so a non-numeric index or
            ' argument gives False. The comparison is numeric, so Index "01" matches "1". Numeric
            ' text outside the Integer range, such as "3000000000", passes IsNumeric but makes
            ' CInt throw OverflowException.
            If CBool(Not IsNumeric(myIndex)) Then
                Return False
            End If
            If CBool(Not IsNumeric(strDefaultNo)) Then
                Return False
            End If

            If (CInt(myIndex) = CInt(strDefaultNo)) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>サーバー種類の列挙値を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType

            ' Exact, case-sensitive match against the five ServerType_ constants. When none
            ' matches, no Return runs and the function ends with the default value of
            ' AuthServerType, the enum's zero value.
            Select Case myServerType
                Case CAuthenticationServerInfo.ServerType_ActiveDirectory
                    Return CEnumDefine.AuthServerType.ActiveDirectory

                Case CAuthenticationServerInfo.ServerType_Ntlm
                    Return CEnumDefine.AuthServerType.Ntlm

                Case CAuthenticationServerInfo.ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2

                Case CAuthenticationServerInfo.ServerType_Nds
                    Return CEnumDefine.AuthServerType.Nds

                Case CAuthenticationServerInfo.ServerType_Ldap
                    Return CEnumDefine.AuthServerType.Ldap

            End Select

        End Function

        ''' <summary>インスタン生成後のデフォルト値を再設定する</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the entry settings but leaves Index and EditFlag as they are, so the entry
            ' keeps its slot and edit state. Nested settings are replaced with new objects rather
            ' than reset in place, so references taken earlier from the properties keep their old
            ' values.
            myEntry = "False"
            myServerName = ""

            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myNdsInfo = New CNdsInfo()
            myLdapServerInfo = New CLdapServerInfo()

        End Sub

    End Class
End Namespace
