' Defines XML-serializable records for authentication server groups and for the servers inside
' them, each with a typed CollectionBase list. A group record keeps text fields, reconnect and
' card-write sub-objects, and a card search attribute. A server record keeps a timeout, an
' address, up to three search bases with ranges, ports, SSL and referral switches, an
' authentication method, a verification strength and a user object. Each record also carries an
' EEditFlag that IsEntry, IsEdited, IsError, IsDeleted and IsExist interpret, and the lists fold
' IsError and IsEdited over their items. Copy clones nested objects through their own Copy, Equals
' compares field by field with a few tolerances, and SetDefault resets a record in place while
' keeping its Index and EditFlag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace UserAuth.Parameter


    ''' <summary>
    ''' IIccServerGroupInfo
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IccServerGroupInfo")> Public Class CIccServerGroupInfo


#Region "Constructor"
        ''' <summary>
        ''' The field values here match SetDefault, except that this also sets Index to "0" and
        ''' EditFlag to NotRegistered. A default changed in one place should be changed in the other
        ''' too.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            myIndex = "0"
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting()
            myCardInformationWriteSetting = New CCardInformationWriteSetting()
            ' These two are assigned through the properties rather than the fields. The setters
            ' only store the value, so the effect is the same.
            CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            SynchronizedServer = "0"

            ' NotRegistered appears in none of the flag tests below, so a fresh record reports
            ' False from IsEntry, IsEdited, IsError, IsDeleted and IsExist.
            myEditFlag = EEditFlag.NotRegistered

        End Sub


#End Region


#Region "MemberVariables"

        ''' <summary>
        ''' Text forms of the connection setting. GetServerGroupConnectSettingType maps exactly
        ''' these two strings to enum members.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"
        ''' <summary>
        ''' Text forms for CardSearchAttribute. The constructor and SetDefault both choose
        ''' CapitalAndSmall.
        ''' </summary>
        Public Const CardSearchAttribute_CapitalAndSmall As String = "CapitalAndSmall"
        Public Const CardSearchAttribute_CapitalLetter As String = "CapitalLetter"
        Public Const CardSearchAttribute_SmallLetter As String = "SmallLetter"

        ''' <summary>
        ''' Every scalar setting is kept as text, including Index and Entry. Numeric meaning is
        ''' applied only by IsDefault, and Boolean meaning only by IsEntryInfo and the upper-cased
        ''' Entry comparison in Equals.
        ''' </summary>
        Private myIndex As String
        Private myEntry As String
        Private myServerGroupName As String
        Private myServerSelect1 As String
        Private myServerSelect2 As String
        Private myServerGroupConnectSetting As String
        Private myServerReconnectSetting As CServerReconnectSetting
        Private myCardInformationWriteSetting As CCardInformationWriteSetting
        Private myCardSearchAttribute As String
        Private mySynchronizedServer As String
        ''' <summary>
        ''' Edit state of the record. Copy carries it over, but Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag

#End Region


#Region "Property"


        ''' <summary>
        ''' Equals compares Index as text, while IsDefault compares it as a number. So "01" and "1"
        ''' differ for Equals yet match for IsDefault.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property


        ''' <summary>
        ''' Holds Boolean text such as "False". Equals compares it upper-cased on both sides, and
        ''' IsEntryInfo converts it to and from Boolean.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property


        Public Property ServerGroupName() As String
            Get
                Return myServerGroupName
            End Get
            Set(ByVal value As String)
                myServerGroupName = value
            End Set
        End Property


        Public Property ServerSelect1() As String
            Get
                Return myServerSelect1
            End Get
            Set(ByVal value As String)
                myServerSelect1 = value
            End Set
        End Property


        Public Property ServerSelect2() As String
            Get
                Return myServerSelect2
            End Get
            Set(ByVal value As String)
                myServerSelect2 = value
            End Set
        End Property


        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal value As String)
                myServerGroupConnectSetting = value
            End Set
        End Property


        ''' <summary>
        ''' SetDefault replaces this object with a new instance, so any outside reference to the old
        ''' object no longer reflects this record after a reset.
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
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


        Public Property CardInformationWriteSetting() As CCardInformationWriteSetting
            Get
                Return myCardInformationWriteSetting
            End Get
            Set(ByVal value As CCardInformationWriteSetting)
                myCardInformationWriteSetting = value
            End Set
        End Property


        Public Property CardSearchAttribute() As String
            Get
                Return myCardSearchAttribute
            End Get
            Set(ByVal value As String)
                myCardSearchAttribute = value
            End Set
        End Property


        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

#End Region


#Region "Methods"

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIccServerGroupInfo

            ' Strings are immutable, so assigning them shares nothing that can change. The two
            ' nested settings objects are cloned with their own Copy, which throws
            ' NullReferenceException if either property was set to Nothing. The clone also keeps
            ' EditFlag, which Equals does not compare.
            Dim iColne As New CIccServerGroupInfo()

            With iColne
                '基本情報
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerGroupName = Me.ServerGroupName
                .ServerSelect1 = Me.ServerSelect1
                .ServerSelect2 = Me.ServerSelect2
                .ServerGroupConnectSetting = Me.ServerGroupConnectSetting
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .CardInformationWriteSetting = Me.CardInformationWriteSetting.Copy
                .CardSearchAttribute = Me.CardSearchAttribute
                .SynchronizedServer = Me.SynchronizedServer
                '編集フラグ
                .EditFlag = Me.EditFlag
            End With

            Return iColne

        End Function

        '2015.12.14 GUI WI-SC0305-77 IC認証一覧情報にて内部査定指摘事項#60362対応
        ''' <summary>
        ''' プロパティ比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIccServerGroupInfo) As Boolean
            ' Throws NullReferenceException when objInfo, or any compared string or sub-object on
            ' this instance, is Nothing. String fields are compared ordinally and exactly, except
            ' Entry, which is upper-cased on both sides so "True" matches "TRUE". EditFlag is not
            ' compared, so two records whose flags alone differ still compare equal. The first
            ' mismatch returns False.
            With objInfo
                '基本情報
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False

                '登録名称
                If Me.ServerGroupName.Equals(.ServerGroupName) = False Then Return False
                'サーバ選択1
                If Me.ServerSelect1.Equals(.ServerSelect1) = False Then Return False
                'サーバ選択2
                If Me.ServerSelect2.Equals(.ServerSelect2) = False Then Return False
                'サーバーグループ内の認証サーバー接続設定
                If Me.ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then Return False
                'サーバ再接続設定
                If Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
                'カード情報記入設定
                If Me.CardInformationWriteSetting.Equals(.CardInformationWriteSetting) = False Then Return False
                'カード検索属性設定
                If Me.CardSearchAttribute.Equals(.CardSearchAttribute) = False Then Return False
                '同期認証サーバ
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With

            ' Reached only when every compared field matched.
            Return True

        End Function

        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                ' Uses the Visual Basic string-to-Boolean conversion. "True" and "False" convert
                ' in any letter case, numeric text converts with zero as False, and other text
                ' throws InvalidCastException.
                Return CType(myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text form "True" or "False", which both the getter
                ' and Equals accept.
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' 有効（見かけ上）かチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Counts Modified, Appended and Registered as present. Deleted is listed but has no
            ' body, so it falls through to False, like NotRegistered and the two error flags.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 整備されていないオブジェクトがあるか？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True for changes that are still pending, deletions included. Registered and
            ' NotRegistered count as unchanged.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' エラー項目あり
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error flags count here. A record in either error state is neither an entry nor
            ' edited by the other two tests.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 削除マーク
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 登録されている統計情報
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which change no state. For example, OnError gives False Or
            ' True, which is True; Registered gives True; Deleted gives False.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' デフォルト表示データ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both texts must pass IsNumeric before conversion, so non-numeric input returns False
            ' instead of throwing. Numeric text beyond the Integer range still passes IsNumeric
            ' and then throws OverflowException at the conversion. For example, Index "02" with
            ' default "2" converts to 2 = 2 and returns True.
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            Dim iIndex As Integer = CType(Me.myIndex, Integer)
            Dim iDefault As Integer = CType(strDefaultNo, Integer)

            If iIndex = iDefault Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' サーバーグループ内の認証サーバー接続設定取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType

            ' This local is never assigned, so it holds the enum's zero value. That value is
            ' returned when the stored text matches neither constant, for example Nothing or an
            ' unknown string.
            Dim objServerGroupConnectSettingType As ServerGroupConnectSettingType

            Select Case Me.myServerGroupConnectSetting
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return ServerGroupConnectSettingType.RoundRobinEnable

                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return ServerGroupConnectSettingType.RoundRobinDisable

            End Select

            Return objServerGroupConnectSettingType

        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Resets the same fields as the constructor but leaves Index and EditFlag alone, so
            ' the record keeps its slot and its edit state. Nested objects are replaced with new
            ' instances rather than reset in place.
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting()
            myCardInformationWriteSetting = New CCardInformationWriteSetting()
            CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            SynchronizedServer = "0"

        End Sub


#End Region


    End Class

    ''' <summary>
    ''' ArrayList CIccServerGroupInfo List
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IccServerGroupInfoList")> Public Class CIccServerGroupInfoList
        Inherits System.Collections.CollectionBase


#Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region


#Region "Implements"
        '---------------------------------------------------------------------
        '   MustinheritProperty
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Get/Set Indexer
        ''' </summary>
        ''' <param name="index">Index</param>
        ''' <returns>CIccServerGroupInfo</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIccServerGroupInfo
            Get
                ' Casts the untyped stored object back. An out-of-range index throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CIccServerGroupInfo)
            End Get
            Set(ByVal Value As CIccServerGroupInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        '---------------------------------------------------------------------
        '   MustinheritMethods
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value">CIccServerGroupInfo</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal Value As CIccServerGroupInfo) As Integer
            ' Returns the new item's zero-based index, which equals the Count before the add.
            Return (MyBase.List.Add(Value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">CIccServerGroupInfo</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal Value As CIccServerGroupInfo) As Integer
            ' The base list matches with Object.Equals. The typed Equals overload shown for the
            ' item class is a separate overload, and it is not what IndexOf, Contains or Remove
            ' call.
            Return (MyBase.List.IndexOf(Value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">CIccServerGroupInfo</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CIccServerGroupInfo)
            MyBase.List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">CIccServerGroupInfo</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal Value As CIccServerGroupInfo)
            MyBase.List.Remove(Value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value">CIccServerGroupInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal Value As CIccServerGroupInfo) As Boolean
            Return (MyBase.List.Contains(Value))
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIccServerGroupInfoList

            ' Clones every item with its own Copy, in order. An empty list gives an empty clone.
            Dim iColne As New CIccServerGroupInfoList()

            For ii = 0 To Me.Count - 1
                iColne.Add(Me.Item(ii).Copy)
            Next

            Return iColne

        End Function

        ''' <summary>
        ''' 等価評価
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIccServerGroupInfoList) As Boolean

            ' A Nothing argument is unequal rather than an error.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts must be equal before the positional loop can index both lists safely.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii = 0 To Me.Count - 1
                ' Order matters, so the same groups in another order compare unequal. The call
                ' runs on the argument's item, so a Nothing item in objInfo throws
                ' NullReferenceException.
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' エラー項目あり
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Returns True as soon as any item has an error flag. An empty list returns False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsError = True Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' 整備されていないオブジェクトがあるか？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Returns True if any item is Modified, Appended or Deleted, so a pending deletion
            ' counts as an edit.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited() = True Then
                    Return True
                End If
            Next

            Return False

        End Function

#End Region


    End Class


    ''' <summary>
    ''' IIccServerGroupServerInfo
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IccServerGroupServerInfo")> Public Class CIccServerGroupServerInfo

#Region "Constructor"
        Public Sub New()
            MyBase.New()

            myIndex = "0"
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            myVerificationStrength = New Device.AdminSetting.Network.Parameter.CVerificationStrength()
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser()
            myReferral = COMMON_OFF

            ' A new server record starts as NotRegistered, so it passes none of the state tests.
            myEditFlag = EEditFlag.NotRegistered

        End Sub


#End Region

#Region "MemberVariables"

        ''' <summary>
        ''' Each class defines its own COMMON_ON and COMMON_OFF. IsSslOn and IsReferral test against
        ''' and write these values.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const ServerKind_Other As String = "Other"
        Public Const ServerKind_WinServer As String = "WinServer"
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' Text values for the three SearchRange fields. Equals ignores a range difference when the
        ''' matching search base is blank on both sides.
        ''' </summary>
        Public Const SearchRange_EntireTree As String = "EntireTree"
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"

        Private myIndex As String
        Private myEntry As String
        Private myTimeOut As String
        Private myServerKind As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        Private mySslOn As String
        ''' <summary>
        ''' This type comes from another namespace. Copy and Equals delegate to its own Copy and
        ''' Equals.
        ''' </summary>
        Private myVerificationStrength As Device.AdminSetting.Network.Parameter.CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private myEditFlag As EEditFlag

#End Region

#Region "Property"

        Public Property Index() As String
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

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property ServerKind() As String
            Get
                Return myServerKind
            End Get
            Set(ByVal value As String)
                myServerKind = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property

        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property

        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' Holds GetUserName_CardId or GetUserName_UserName as text, and defaults to CardId.
        ''' </summary>
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property

        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' Text form of the SSL switch. Reading IsSslOn can rewrite an empty value here to "Off".
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        Public Property VerificationStrength() As Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Equals compares this field only when SSL is on.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property


        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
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

#End Region

#Region "Methods"

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIccServerGroupServerInfo

            Dim iColne As New CIccServerGroupServerInfo()

            With iColne
                '基本情報
                .Index = Me.Index
                .Entry = Me.Entry
                .TimeOut = Me.TimeOut
                .ServerKind = Me.ServerKind
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                ' The nested objects are cloned, so the copy can be edited without touching the
                ' source. A Nothing VerificationStrength here, or a Nothing LdapUser below, throws
                ' NullReferenceException.
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy

                '編集フラグ
                .EditFlag = Me.EditFlag
            End With

            Return iColne

        End Function
        '2015.12.14 GUI WI-SC0305-77 IC認証一覧情報にて内部査定指摘事項#60362対応
        ''' <summary>
        ''' プロパティ比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIccServerGroupServerInfo) As Boolean
            ' Throws NullReferenceException when objInfo, or a compared field on this instance, is
            ' Nothing. Fields are checked in order and the first mismatch returns False. Entry is
            ' upper-cased on both sides, and EditFlag is not compared.
            With objInfo
                '基本情報
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False

                'タイムアウト
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                'サーバ種別
                If Me.ServerKind.Equals(.ServerKind) = False Then
                    ' A ServerKind difference is forgiven only when both sides are null or empty.
                    ' For example, an empty string here against Nothing there fails the Equals
                    ' call but passes this test. A Nothing on this side never reaches this line,
                    ' because the Equals call above throws first.
                    If String.IsNullOrEmpty(.ServerKind) AndAlso String.IsNullOrEmpty(Me.ServerKind) Then
                        '何もしない
                    Else
                        Return False
                    End If
                End If
                'サーバ名
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                '検索基準DN設定1
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                '検索範囲設定1
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    ' SearchBase already matched above, so this only asks whether the shared base
                    ' is blank. When it is, the range is ignored, so two blank bases with
                    ' EntireTree against OneHierarchy still compare equal.
                    If String.IsNullOrEmpty(.SearchBase) AndAlso String.IsNullOrEmpty(Me.SearchBase) Then
                        '何もしない
                    Else
                        Return False
                    End If
                End If
                '検索基準DN設定2
                If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
                '検索範囲設定2
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    ' Applies the same rule to the second search base and range.
                    If String.IsNullOrEmpty(.SearchBase2) AndAlso String.IsNullOrEmpty(Me.SearchBase2) Then
                        '何もしない
                    Else
                        Return False
                    End If
                End If
                '検索基準DN設定3
                If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
                '検索範囲設定3
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    ' Applies the same rule to the third search base and range.
                    If String.IsNullOrEmpty(.SearchBase3) AndAlso String.IsNullOrEmpty(Me.SearchBase3) Then
                        '何もしない
                    Else
                        Return False
                    End If
                End If
                '検索属性
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                'ユーザー名取得
                If Me.GetUserName.Equals(.GetUserName) = False Then Return False
                'ユーザ名属性
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                'LDAPS設定
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                '検証強度設定
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False

                'ポート番号設定
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                'LDAPSポート番号設定
                If Me.IsSslOn Then
                    ' SslOn already matched, so both sides have SSL on here. With SSL off the SSL
                    ' port is ignored, so "636" against "1636" still compares equal. Reading
                    ' IsSslOn can also rewrite an empty SslOn on this instance to "Off".
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                Else
                    '何もしない
                End If
                '認証方式
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                'リファーバル設定
                If Me.Referral.Equals(.Referral) = False Then Return False
                'LDAP認証で使用するユーザー
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
            End With

            ' Reached only when every checked field matched or fell under one of the tolerances
            ' above.
            Return True

        End Function

        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                ' Uses the same Visual Basic text-to-Boolean conversion as the group record. Text
                ' that is neither Boolean nor numeric throws InvalidCastException.
                Return CType(myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' 有効（見かけ上）かチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Same rule as the group record: Deleted, NotRegistered and the error flags all fall
            ' through to False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 整備されていないオブジェクトがあるか？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' エラー項目あり
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 削除マーク
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 登録されている統計情報
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for entries and for records in error, and False for deleted or unregistered
            ' ones.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' デフォルト表示データ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Non-numeric text on either side returns False. Numeric text outside the Integer
            ' range throws OverflowException at the conversion below.
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            Dim iIndex As Integer = CType(Me.myIndex, Integer)
            Dim iDefault As Integer = CType(strDefaultNo, Integer)

            If iIndex = iDefault Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' LDAPS設定　有効/無効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSslOn() As Boolean
            Get
                ' Normalizes Nothing or empty to "Off" in the field itself, so after a read the
                ' SslOn property returns "Off". This changes later Equals results: an empty SslOn
                ' against "Off" is unequal before the read and equal after it.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If

                ' Only the exact text "On" enables SSL, so "on" reads as off.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' リファーバル設定　有効/無効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsReferral() As Boolean
            Get
                ' Applies the same normalization and exact "On" test to the referral switch.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If

                If myReferral.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Restores the constructor's values except Index and EditFlag, which keep the slot and
            ' its edit state. VerificationStrength and LdapUser receive new instances.
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            myVerificationStrength = New Device.AdminSetting.Network.Parameter.CVerificationStrength()
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser()
            myReferral = COMMON_OFF

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' ArrayList CIccServerGroupServerInfo List
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="IccServerGroupServerInfoList")> Public Class CIccServerGroupServerInfoList
        Inherits System.Collections.CollectionBase

#Region " Constructor "
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "Implements"
        '---------------------------------------------------------------------
        '   MustinheritProperty
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Get/Set Indexer
        ''' </summary>
        ''' <param name="index">Index</param>
        ''' <returns>CIccServerGroupServerInfo</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIccServerGroupServerInfo
            Get
                ' Casts the untyped stored object back. An out-of-range index throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CIccServerGroupServerInfo)
            End Get
            Set(ByVal Value As CIccServerGroupServerInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        '---------------------------------------------------------------------
        '   MustinheritMethods
        '---------------------------------------------------------------------

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value">CIccServerGroupServerInfo</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal Value As CIccServerGroupServerInfo) As Integer
            Return (MyBase.List.Add(Value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">CIccServerGroupServerInfo</param>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal Value As CIccServerGroupServerInfo) As Integer
            ' The base list matches with Object.Equals, not the typed Equals overload, for
            ' IndexOf, Contains and Remove.
            Return (MyBase.List.IndexOf(Value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">CIccServerGroupServerInfo</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CIccServerGroupServerInfo)
            MyBase.List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">CIccServerGroupServerInfo</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal Value As CIccServerGroupServerInfo)
            MyBase.List.Remove(Value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value">CIccServerGroupServerInfo</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal Value As CIccServerGroupServerInfo) As Boolean
            Return (MyBase.List.Contains(Value))
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CIccServerGroupServerInfoList


            ' Clones every server with its own Copy, in order, so the result shares no nested
            ' objects with the source.
            Dim iColne As New CIccServerGroupServerInfoList()

            For ii = 0 To Me.Count - 1
                iColne.Add(Me.Item(ii).Copy)
            Next

            Return iColne

        End Function

        ''' <summary>
        ''' 等価評価
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(objInfo As CIccServerGroupServerInfoList) As Boolean

            ' A Nothing argument is unequal rather than an error.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii = 0 To Me.Count - 1
                ' The comparison is positional and runs on the argument's item, so reordered
                ' servers compare unequal and a Nothing item in objInfo throws.
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' エラー項目あり
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Returns True as soon as any server is OnError or OnErrorDuplicate. An empty list
            ' returns False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsError = True Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' 整備されていないオブジェクトがあるか？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Returns True if any server is Modified, Appended or Deleted. An empty list returns
            ' False.
            For ii = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited() = True Then
                    Return True
                End If
            Next

            Return False

        End Function

#End Region


    End Class


End Namespace
