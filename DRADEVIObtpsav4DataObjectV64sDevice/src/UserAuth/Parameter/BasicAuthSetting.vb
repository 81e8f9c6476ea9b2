' Holds server authentication settings as XML-serializable models. CServerSetting is the root: its
' constructor creates a CServerReconnectSetting, function limits, an Active Directory domain list,
' a ticket, an alternative server setting and a server info list. Copy builds a new CServerSetting
' and fills each child with that child's own Copy result, while Equals walks the same members in a
' fixed order and returns False at the first difference. Choices are stored as text such as "On",
' "Interval" or "1", and Boolean or Integer views parse that text on each read, falling back to
' False, 0 or "" when it does not match. CServerDownLimitSettingInfo stands alone here and keeps
' its limits as numeric text beside Boolean flags that are not saved.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Keeps five limits as text, each starting at "0", plus five Boolean flags; only the text is
    ''' written to XML, and only the text takes part in Copy and Equals.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo

#Region " Constant "
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

        ''' <summary>
        ''' The limit is kept as a string and never parsed here, so any text set through PrintLimit
        ''' is stored and serialized as given.
        ''' </summary>
        Private myPrintLimit As String = "0"                        '数値（string型）   合計値印字制限
        Private myPrintLimitColor As String = "0"                    '数値（string型）  カラー値印字制限
        Private myPrintLimitMonochrome As String = "0"             '数値（string型）   モノクロ値印字制限
        Private myBoxLimit As String = "0"                          '数値（string型）    ボックス印字制限
        Private myCollectionLimit As String = "0"                   '数値（string型）   外部サーバー印字制限值
        ''' <summary>
        ''' These flags are not derived from the limit strings; nothing in this class keeps a flag
        ''' and its limit in step.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean

        ''' <summary>
        ''' Field initializers already give every limit "0" and every flag False, so an instance
        ''' made here or by XmlSerializer starts from those values.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Only the five limit strings are carried over; the copy's Boolean flags keep their
        ''' initial False whatever this instance holds.
        ''' </summary>
        Public Function Copy() As CServerDownLimitSettingInfo
            Dim objInfo As New CServerDownLimitSettingInfo
            With objInfo
                .PrintLimit = PrintLimit
                .PrintLimitColor = PrintLimitColor
                .PrintLimitMonochrome = PrintLimitMonochrome
                .BoxLimit = BoxLimit
                .CollectionLimit = CollectionLimit
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the five limit strings in order and returns False at the first mismatch; the
        ''' Boolean flags are ignored, and objInfo must not be Nothing because its members are read
        ''' directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "0" and "00" count as different
                ' limits even though both read as zero; a limit set to Nothing on this instance
                ' throws NullReferenceException here.
                If Not Me.PrintLimit.Equals(.PrintLimit) Then Return False
                If Not Me.PrintLimitColor.Equals(.PrintLimitColor) Then Return False
                If Not Me.PrintLimitMonochrome.Equals(.PrintLimitMonochrome) Then Return False
                If Not Me.BoxLimit.Equals(.BoxLimit) Then Return False
                If Not Me.CollectionLimit.Equals(.CollectionLimit) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' The setter stores the text unchecked; a non-numeric or empty value is kept and compared
        ''' like any other string.
        ''' </summary>
        Public Property PrintLimit() As String
            Get
                Return myPrintLimit
            End Get
            Set(ByVal Value As String)
                myPrintLimit = Value
            End Set
        End Property

        Public Property PrintLimitColor() As String
            Get
                Return myPrintLimitColor
            End Get
            Set(ByVal Value As String)
                myPrintLimitColor = Value
            End Set
        End Property

        Public Property PrintLimitMonochrome() As String
            Get
                Return myPrintLimitMonochrome
            End Get
            Set(ByVal Value As String)
                myPrintLimitMonochrome = Value
            End Set
        End Property

        Public Property BoxLimit() As String
            Get
                Return myBoxLimit
            End Get
            Set(ByVal Value As String)
                myBoxLimit = Value
            End Set
        End Property

        Public Property CollectionLimit() As String
            Get
                Return myCollectionLimit
            End Get
            Set(ByVal Value As String)
                myCollectionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML, so after a save and load it returns False
        ''' until set again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isPrintLimit() As Boolean
            Get
                Return myblnPrintLimit
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Like isPrintLimit, this flag is not serialized, not copied and not compared.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isPrintLimitColor() As Boolean
            Get
                Return myblnPrintLimitColor
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitColor = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so a deserialized instance reads False here.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return myblnPrintLimitMonochrome
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitMonochrome = value
            End Set
        End Property
        ''' <summary>
        ''' Not serialized, and Copy leaves it False in the new instance.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isBoxLimit() As Boolean
            Get
                Return myblnBoxLimit
            End Get
            Set(ByVal value As Boolean)
                myblnBoxLimit = value
            End Set
        End Property
        ''' <summary>
        ''' Not serialized and not part of Equals, so two instances that differ only in this flag
        ''' compare equal.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isCollectionLimit() As Boolean
            Get
                Return myblnCollectionLimit
            End Get
            Set(ByVal value As Boolean)
                myblnCollectionLimit = value
            End Set
        End Property


    End Class


    ''' <summary>
    ''' サーバー再接続設定 モデル
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ServerReconnectSetting")> _
    Public Class CServerReconnectSetting

#Region " Constant "
        ''' <summary>
        ''' These two strings are the only values the Boolean views below recognise; ServerReconnect
        ''' itself may hold any other text.
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

        ''' <summary>
        ''' Raw reconnect mode; IsServerReconnect and IsServerLogin both read and write this one
        ''' field, so they are two views of the same state.
        ''' </summary>
        Private myServerReconnect As String
        Private myIntervalTime As String

        ''' <summary>
        ''' Starts in "NonInterval" mode, so a new instance reads IsServerLogin True and
        ''' IsServerReconnect False.
        ''' </summary>
        Public Sub New()
            '既定値
            myServerReconnect = ServerReconnect_NonInterval
            ' Stored as text and not parsed or range-checked anywhere in this class.
            myIntervalTime = "30"
        End Sub

        ''' <summary>
        ''' Any text is accepted; a value other than the two constants, such as "" or "Retry", makes
        ''' both Boolean views return False.
        ''' </summary>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal Value As String)
                myServerReconnect = Value
            End Set
        End Property

        ''' <summary>
        ''' IntervalTime is copied and compared but has no Boolean or numeric view in this class.
        ''' </summary>
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal Value As String)
                myIntervalTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Both members are strings, so the new instance shares no mutable state with this one.
        ''' </summary>
        Public Function Copy() As CServerReconnectSetting
            Dim objInfo As New CServerReconnectSetting
            With objInfo
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Comparison is ordinal and case-sensitive: "interval" and "Interval" are unequal here
        ''' although IsServerReconnect returns True for both. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean
            With objInfo
                If Not Me.ServerReconnect.Equals(.ServerReconnect) Then Return False
                If Not Me.IntervalTime.Equals(.IntervalTime) Then Return False
            End With
            Return True
        End Function

        '認証サーバーに接続時再接続
        <XmlIgnore()> _
        Public Property IsServerReconnect() As Boolean
            Get
                ' Nothing and "" short-circuit to False before ToUpper is reached, so the getter
                ' does not throw on them; "interval", "INTERVAL" and "Interval" all return True.
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the exact constant text, which turns a mixed-case or unknown value back
                ' into "Interval" or "NonInterval".
                If Value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property

        '認証サーバーに接続毎にログイン
        <XmlIgnore()> _
        Public Property IsServerLogin() As Boolean
            Get
                ' Mirrors IsServerReconnect against "NonInterval"; for a value matching neither
                ' constant both getters return False, so the two are not always opposites.
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False writes "Interval", so setting IsServerLogin to False has the same effect
                ' as setting IsServerReconnect to True.
                If Value Then
                    myServerReconnect = ServerReconnect_NonInterval
                Else
                    myServerReconnect = ServerReconnect_Interval
                End If
            End Set
        End Property

    End Class


    ''' <summary>
    ''' サーバー設定 モデル
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ServerSetting")> _
    Public Class CServerSetting

#Region " Constant "
        ''' <summary>
        ''' Stored text of SearchAttributeAuthPermission; IsSearchAttributeAuthPermission compares
        ''' against COMMON_ON ignoring case.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Known ServerType values; the ServerType setter does not check against them and a new
        ''' instance holds "".
        ''' </summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        'V8.4.0 (IC-301)
        Public Const AuthenticationWithPassword_Input As String = "Input"
        ''' <summary>
        ''' Together with AuthenticationWithPassword_Input these are the known
        ''' AuthenticationWithPassword values; the setter accepts any text.
        ''' </summary>
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"
        'V10.2
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region

        'サーバー設定
        Private myServerType As String
        'V8.4.0 (IC-301)
        Private myActiveDirectoryDomain As String
        'V8.5.0 (IC-302)
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        ''' <summary>
        ''' Set to AuthenticationWithPassword_Input in the constructor and stored without validation
        ''' afterwards.
        ''' </summary>
        Private myAuthenticationWithPassword As String

        'サーバー再接続
        Private myServerReconnectSetting As CServerReconnectSetting

        '機能制限
        Private myFunctionLimit As CFunctionLimit

        '代替サーバー設定
        Private myAlternativeServerSetting As CAlternativeServerSetting         'V7.1（IC-300）
        ''' <summary>
        ''' Copied and compared by Equals, so two settings that differ only in this flag are
        ''' unequal.
        ''' </summary>
        Private myAlternativeServerModifyFlag As Boolean '代替サーバー設定を変更したフラグ     'V7.1（IC-300）

        '認証サーバー追加情報
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList    'V17.1.0(IC-610)

        'V8.4.0 (IC-301)
        Private myDefaultActiveDirectoryDomain As String
        ''' <summary>
        ''' DefaultActiveDirectoryDomain holds a one-based position into this list, resolved by
        ''' DefaultActiveDirectoryDomainInfo.
        ''' </summary>
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList

        '読み込み時に使用する端末標準のサーバー番号
        Private myDefaultServer As String

        'Active Directory法利用時の保持情報
        Private myActiveDirectoryTicket As CActiveDirectoryTicket

        'V8.4.0 (IC-302)
        Private mySearchAttributeAuthPermission As String

        '標準サーバー設定を変更したフラグ
        Private myDefaultServerModifyFlag As Boolean

        ''' <summary>
        ''' Every string gets a non-Nothing value and every child object is created, which lets Copy
        ''' and Equals call members on a fresh instance without Nothing checks.
        ''' </summary>
        Public Sub New()
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            ' The default password mode is "Input".
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myServerReconnectSetting = New CServerReconnectSetting()
            myFunctionLimit = New CFunctionLimit()
            ' Points at the first list entry, but the list starts empty, so
            ' DefaultActiveDirectoryDomainInfo returns "" until an entry is added.
            myDefaultActiveDirectoryDomain = "1"
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
            ' With "1" here, DefaultServerNumber returns 1 on a new instance.
            myDefaultServer = "1"
            myActiveDirectoryTicket = New CActiveDirectoryTicket()
            ' Starting at "Off" makes IsSearchAttributeAuthPermission False.
            mySearchAttributeAuthPermission = COMMON_OFF
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList()    'V17.1.0(IC-610)

            myAlternativeServerSetting = New CAlternativeServerSetting()        'V7.1（IC-300）
            ' myDefaultServerModifyFlag is not set here and so starts as False, the Boolean
            ' default.
            myAlternativeServerModifyFlag = False      'V7.1（IC-300）
        End Sub
        ''' <summary>
        ''' Builds a new CServerSetting, copies strings and Booleans as values and replaces each
        ''' child with what that child's Copy returns; DefaultServerModifyFlag is not carried over,
        ''' so the copy reads False there.
        ''' </summary>
        Public Function Copy() As CServerSetting
            Dim objInfo As New CServerSetting
            With objInfo
                .ServerType = ServerType
                'V8.4.0 (IC-301)
                .ActiveDirectoryDomain = ActiveDirectoryDomain
                'V8.5.0 (IC-302)
                .NtlmDomain = NtlmDomain
                .NdsTree = NdsTree
                .NdsContext = NdsContext
                .AuthenticationWithPassword = AuthenticationWithPassword
                ' CServerReconnectSetting.Copy makes a new instance, so changing the copy's
                ' reconnect mode leaves this setting's mode unchanged.
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .FunctionLimit = FunctionLimit.Copy()
                .DefaultActiveDirectoryDomain = DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = ActiveDirectoryDomainInfoList.Copy()
                .DefaultServer = DefaultServer           'V8.4.0 (IC-302)
                .ActiveDirectoryTicket = ActiveDirectoryTicket.Copy()   'V8.5.0 (IC-302)
                .SearchAttributeAuthPermission = SearchAttributeAuthPermission  'V8.5.0 (IC-302)
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy() ' V17.1.0(IC-610) 
                ' Assigns the private field of the new instance directly; the
                ' AlternativeServerSetting setter only stores the value, so the effect is the
                ' same.
                .myAlternativeServerSetting = AlternativeServerSetting.Copy()       'V7.1（IC-300）
                ' The modification flag travels with the copy and is also compared in Equals.
                .AlternateServerModifyFlag = AlternateServerModifyFlag              'V7.1（IC-300）
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Checks members in a fixed order and returns False at the first difference;
        ''' DefaultServerModifyFlag is not compared. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean
            With objInfo
                ' String comparisons here are ordinal and case-sensitive: "on" and "On" in
                ' SearchAttributeAuthPermission count as different even though
                ' IsSearchAttributeAuthPermission returns True for both.
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
                If Not Me.NtlmDomain.Equals(.NtlmDomain) Then Return False
                If Not Me.NdsTree.Equals(.NdsTree) Then Return False
                If Not Me.NdsContext.Equals(.NdsContext) Then Return False
                If Not Me.AuthenticationWithPassword.Equals(.AuthenticationWithPassword) Then Return False
                If Not Me.DefaultActiveDirectoryDomain.Equals(.DefaultActiveDirectoryDomain) Then Return False
                ' Equality of child objects is decided by each child type's own Equals.
                If Not Me.ActiveDirectoryDomainInfoList.Equals(.ActiveDirectoryDomainInfoList) Then Return False
                If Not Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) Then Return False
                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False        'V8.4.0 (IC-302)
                If Not Me.ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) Then Return False      'V8.5.0 (IC-302)
                If Not Me.SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) Then Return False  'V8.5.0 (IC-302)
                If Not Me.AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) Then Return False    ' V17.1.0(IC-610) 
                If Not Me.AlternativeServerSetting.Equals(.AlternativeServerSetting) Then Return False              'V7.1（IC-300）
                ' A plain Boolean comparison, so flag True against flag False makes otherwise
                ' identical settings unequal.
                If Not Me.AlternateServerModifyFlag.Equals(.AlternateServerModifyFlag) Then Return False            'V7.1（IC-300）
            End With
            Return True
        End Function

        'V8.4.0 (IC-301)
        'サーバーの種類
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        'V8.4.0 (IC-301)
        'Active Directory サーバー設定(標準Active Directoryドメインのインデックス)
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        'V8.5.0 (IC-302)
        'NTLM ドメイン
        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property

        'V8.5.0 (IC-302)
        'NDS tree
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property

        'V8.5.0 (IC-302)
        'NDS context
        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property

        'V8.4.0 (IC-301)
        'サーバー認証時のパスワード
        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal Value As String)
                myAuthenticationWithPassword = Value
            End Set
        End Property

        'サーバー再接続
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                ' The getter hands out the held instance itself, so setting IsServerReconnect
                ' through it changes this CServerSetting directly.
                Return myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                myServerReconnectSetting = Value
            End Set
        End Property

        '機能制限
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        '代替サーバー設定
        Public Property AlternativeServerSetting() As CAlternativeServerSetting
            Get
                Return myAlternativeServerSetting
            End Get
            Set(ByVal value As CAlternativeServerSetting)
                myAlternativeServerSetting = value
            End Set
        End Property

        'V7.1（IC-300）
        '代替サーバー設定を変更したフラグ
        Public Property AlternateServerModifyFlag() As Boolean
            Get
                ' Backs myAlternativeServerModifyFlag; the property and field names differ in
                ' spelling.
                Return myAlternativeServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myAlternativeServerModifyFlag = value
            End Set
        End Property

        'V8.4.0 (IC-301)
        '標準 Active Directory ドメイン (標準Active Directoryドメインのインデックス)
        Public Property DefaultActiveDirectoryDomain() As String
            Get
                ' Kept as text; only DefaultActiveDirectoryDomainInfo turns it into a list
                ' position.
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myDefaultActiveDirectoryDomain = value
            End Set
        End Property

        'V8.4.0 (IC-301)
        '標準Active Directoryドメインのリスト
        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = value
            End Set
        End Property

        'V8.4.0 (IC-301)
        '認証サーバー設定のデータが作成された時に使用する端末標準のサーバー番号
        Public Property DefaultServer() As String
            Get
                ' Kept as text; DefaultServerNumber parses it and returns 0 for non-numeric text.
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        'V8.5.0 (IC-302)
        'Active Directory法利用時の保持情報クラス
        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = value
            End Set
        End Property

        'V8.5.0 (IC-302)
        '属性照会時に認証権限を取得する設定
        Public Property SearchAttributeAuthPermission() As String
            Get
                ' Raw text behind IsSearchAttributeAuthPermission; this setter stores any value,
                ' including Nothing, which the Boolean getter later replaces with "Off".
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal value As String)
                mySearchAttributeAuthPermission = value
            End Set
        End Property

        ' V17.1.0(IC-610)-START
        '認証サーバー追加情報
        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property
        ' V17.1.0(IC-610)-END

        '標準サーバー設定を変更したフラグ
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                ' Serialized, but not part of Copy or Equals.
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property

        'V8.4.0 (IC-301)
        '読み込み時に標準Active Directoryドメインのインデックスが一有効範囲外の時の対応
        'Active Directoryドメインの設定値名称を返す
        Public Function DefaultActiveDirectoryDomainInfo() As String
            ' Converts the one-based setting to a list index. For example, "2" gives index 1 and
            ' returns that entry's ActiveDirectoryDomain. Non-numeric text, "0", a negative
            ' number or one beyond the list leave the result empty.
            Dim myActiveDirectoryDomainInfo As String = ""
            Dim idxInfoList As Integer
            ' IsNumeric is checked first so text such as "abc" never reaches CInt, which would
            ' throw InvalidCastException.
            If IsNumeric(myDefaultActiveDirectoryDomain) Then
                ' CInt rounds half to even: "1.5" becomes 2 and index 1, while "0.4" becomes 0 and
                ' index -1, which the range check then rejects. Numeric text beyond Integer range
                ' makes CInt throw OverflowException.
                idxInfoList = CInt(myDefaultActiveDirectoryDomain) - 1
                ' Values below one or beyond the list return the empty string instead of indexing the list.
                If idxInfoList > -1 AndAlso idxInfoList < myActiveDirectoryDomainInfoList.Count Then
                    ' Reads the ActiveDirectoryDomain member of the selected entry.
                    myActiveDirectoryDomainInfo = myActiveDirectoryDomainInfoList(idxInfoList).ActiveDirectoryDomain
                End If
            End If
            ' An entry whose ActiveDirectoryDomain is "" also yields "", so an empty result does
            ' not by itself show that the lookup failed.
            Return myActiveDirectoryDomainInfo
        End Function

        'V8.4.0 (IC-301)
        '読み込み時に認証サーバー設定のデータが作成された時に使用する端末標準のサーバー番号が一有効範囲外の時の対応
        '読み込み時に認証設定のデータが作成された時に使用する端末標準のサーバー番号を返す
        Public Function DefaultServerNumber() As Integer
            ' Non-numeric text, "" or Nothing gives 0; numeric text is returned without a range
            ' check, so "0" and "-2" come back as 0 and -2, and "2.5" rounds to 2.
            If Not IsNumeric(myDefaultServer) Then Return 0
            Return CInt(myDefaultServer)
        End Function

        'V8.5.0 (IC-302)
        '属性照会時に認証権限を取得する設定
        <XmlIgnoreAttribute()> _
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                ' The getter writes "Off" into the field when it is Nothing or "", so after one
                ' read SearchAttributeAuthPermission and Equals see "Off" instead of the empty
                ' value.
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then mySearchAttributeAuthPermission = COMMON_OFF
                ' Case-insensitive: "on" or "ON" give True; any other text, such as "Yes", gives
                ' False.
                If mySearchAttributeAuthPermission.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the exact constants "On" or "Off".
                If value Then
                    mySearchAttributeAuthPermission = COMMON_ON
                Else
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
            End Set
        End Property

        'V7.1（IC-300）
        '代替サーバー番号が範囲外の場合の対応
        Public Function GetAlternativeServerNumber() As Integer
            ' Applies the DefaultServerNumber rule to the alternative server selection:
            ' non-numeric text gives 0, and numeric text goes to CInt with no range check.
            If Not IsNumeric(myAlternativeServerSetting.Detail.AlternativeServerSelect) Then Return 0
            Return CInt(myAlternativeServerSetting.Detail.AlternativeServerSelect)
        End Function

    End Class

End Namespace
