' Holds the address-book data objects: a collection of CAbbr entries, small setting holders for
' address, copy and default-job settings, a group entry (CGroupAbbr) and a collection of group
' entries. Each class offers a Copy that builds a new object field by field and an overloaded
' Equals that compares member by member. The two collections report counts and error or edit state
' by asking each item in turn. CGroupAbbr also writes itself as one tab-separated text record
' whose column order matches a shared header list that is filled once by its shared constructor.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace Address
    ''' <summary>
    ''' Typed wrapper over the inner List of CollectionBase, so items are stored and found by
    ''' position; the XmlType attribute sets the XML namespace used when XmlSerializer writes this
    ''' type.
    ''' </summary>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Upper bound on entries; neither Add nor Insert here checks it, so callers that must
        ''' respect the limit have to compare Count themselves before adding.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000


#Region "メソッド"

#Region "#####ICollectionクラス汎用処理#####"
        ''' <summary>
        ''' The getter casts the stored object back to CAbbr; an index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the position the value was stored at, which is the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' Builds a new collection in the same order from each item's own Copy result, so how deep
        ''' each element is copied depends on CAbbr.Copy; an empty collection yields a new empty
        ''' one.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim objRet As New CAbbrCollection

            For lngIndex As Integer = 0 To Count - 1
                objRet.Add(item(lngIndex).Copy)
            Next

            Return objRet
        End Function

        ''' <summary>
        ''' Compares position by position, so the same entries in a different order are unequal.
        ''' Nothing or a different Count returns False before the loop, and two empty collections
        ''' are equal. Each pair is checked by calling the argument's element Equals with our
        ''' element.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For lngIndex As Integer = 0 To Count - 1
                If Not objInfo(lngIndex).Equals(item(lngIndex)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only items whose EditFlag is exactly Registered; Appended or Modified items are
        ''' not counted. For flags Registered, Appended, Registered the result is 2.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim lngRet As Integer = 0

            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    lngRet += 1
                End If
            Next

            Return lngRet
        End Function

        ''' <summary>
        ''' 指定された送信モードのエントリ数を取得する
        ''' </summary>
        ''' <param name="CountSendMode">送信モード(Scan/File/Fax/WSD)</param>
        ''' <returns>指定された送信モードの登録エントリ数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            Dim lngRet As Integer = 0

            ' Returning Nothing from an Integer function gives 0, so a null or empty mode yields
            ' the same result as a mode that matches nothing.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return Nothing
            End If
            ' An item counts only when it is Registered and its send mode equals the argument
            ' through String.Equals, which is ordinal and case-sensitive, so "Fax" does not match
            ' "fax".
            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered AndAlso _
                    CountSendMode.Equals(item(lngAbbrIndex).SendConfiguration.AddressInfo.SendMode) Then
                    lngRet += 1
                End If
            Next

            Return lngRet
        End Function

        ''' <summary>
        ''' Stops at the first item that reports an error; an empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Stops at the first edited item; an empty collection returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).IsEdited Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Linear search returning the first item whose AbbrNo equals key, or Nothing when none
        ''' matches; later duplicates are never returned.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For i As Integer = 0 To Count - 1
                    If key.Equals(item(i).AbbrNo) Then
                        Return item(i)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Returns the same constant for every instance, whatever the contents.
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Const Pre_CollectionName As String = "DataObjectV52"
            Return Pre_CollectionName
        End Function
#End Region

#Region "#####ICloneable#####"
        ''' <summary>
        ''' Delegates to Copy, so the clone's contents follow what Copy builds.
        ''' </summary>
        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function
#End Region
#Region "#####ISerializable#####"
        ''' <summary>
        ''' Records only the runtime type in info; no item values are added here.
        ''' </summary>
        Public Overridable Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            info.SetType(Me.GetType)
        End Sub
#End Region

#Region "#####MIFRehabilitation#####"
        ''' <summary>
        ''' Counts every item whatever its edit state, unlike GetEntryCount, which counts only
        ''' Registered items.
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

        ''' <summary>
        ''' S/MIME証明書を保持しているアドレス帳エントリ数を取得します
        ''' </summary>
        ''' <returns>整数：S/MIME証明書エントリ数を返します</returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            ' Each entry is counted at most once: when CertificationData is non-empty the
            ' SmimeSetting data is not examined. An entry with both certificates counts 1, one
            ' with only SmimeSetting.CertData counts 1, and one where both are Nothing or
            ' zero-length counts 0.
            Dim iRet As Integer = 0

            For Each objEntry As CAbbr In Me.List
                If objEntry.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso _
                   objEntry.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    iRet += 1
                ElseIf objEntry.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso _
                       objEntry.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    iRet += 1
                End If
            Next
            Return iRet
        End Function

    End Class

    ''' <summary>
    '''  アドレス帳ユーザー設定クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Address")> _
    Public Class CAddressConfiguration
#Region "Private Member"
        ''' <summary>
        ''' All three settings are text and start as empty strings, so Copy and Equals can handle
        ''' them field by field.
        ''' </summary>
        Private mySupport As String = ""
        Private myMaxValue As String = ""
        Private myUserEdit As String = ""
#End Region

#Region "Public Property"
        ''' <summary>有効／無効</summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        ''' <summary>データ件数上限</summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        ''' <summary>編集／非編集</summary>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>コピーオブジェクト作成</summary>
        Public Function Copy() As CAddressConfiguration
            ' Strings are immutable in .NET, so assigning the same references gives a copy that
            ' later changes to either object cannot affect.
            Dim objRet As New CAddressConfiguration()

            With objRet
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With

            Return objRet
        End Function

        ''' <summary>比較メソッド</summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' Compares the three strings with ordinal String.Equals, returning False at the first
            ' difference.
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
                If Not UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Class Constructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

    End Class

    ''' <summary>
    '''  コピークラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Address")> _
    Public Class CCopyConfiguration
#Region "Private Member"
        ''' <summary>
        ''' Both settings are text and start as empty strings.
        ''' </summary>
        Private mySupport As String = ""
        Private myMaxValue As String = ""
#End Region

#Region "Public Property"
        ''' <summary>有効／無効</summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        ''' <summary>データ件数上限</summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>コピーオブジェクト作成</summary>
        Public Function Copy() As CCopyConfiguration
            ' Assigns both strings directly; their immutability makes the copy independent.
            Dim objRet As New CCopyConfiguration()

            With objRet
                .Support = Support
                .MaxValue = MaxValue
            End With

            Return objRet
        End Function

        ''' <summary>比較メソッド</summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Ordinal comparison of both strings, stopping at the first difference.
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Class Constructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Groups the default scan, fax and send-job settings. Each field is created at construction,
    ''' and Copy and Equals call into all three, so they need every property to hold an object.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Address")> _
     Public Class CDefulatAddressSetting
#Region "Private Member"
        Private myDefaultScanJob As New CProgramKey
        Private myDefaultFaxJob As New CProgramKey
        Private myDefaultSendJob As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CSendJobInf
#End Region

#Region "Public Property"
        ''' <summary>スキャン[デフォルト]の読込みジョブ</summary>
        Public Property DefaultScanJob() As CProgramKey
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
            Get
                Return myDefaultScanJob
            End Get
        End Property
        ''' <summary>FAX[デフォルト]の読込みジョブ</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
            Get
                Return myDefaultFaxJob
            End Get
        End Property
        ''' <summary>[デフォルト]の送信方法</summary>
        Public Property DefaultSendJob() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CSendJobInf
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
            Get
                Return myDefaultSendJob
            End Get
        End Property
#End Region

#Region "Public Method"
        ''' <summary>コピーオブジェクト作成</summary>
        Public Function Copy() As CDefulatAddressSetting
            ' Takes each nested object's own Copy instead of sharing the references held by this
            ' instance.
            Dim objRet As New CDefulatAddressSetting()

            With objRet
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            Return objRet
        End Function

        ''' <summary>比較メソッド</summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' Delegates to each nested Equals in the order scan, fax, send, stopping at the first
            ' mismatch.
            With objInfo
                If Not DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not DefaultSendJob.Equals(.DefaultSendJob) Then Return False
            End With

            Return True
        End Function
#End Region

#Region "Class Constructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region "定数"
        ''' <summary>
        ''' Text values that the string properties hold; WhatIsMySendGroup, WhatIsMyTargetModel,
        ''' IsWellUse and SetDefault compare against or assign these.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        Public Const LENGTH_NUMBER As Int32 = 3
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#Region "Protected Member"
        ''' <summary>
        ''' Shared column-name list, filled once by the shared constructor and read by
        ''' GetPackageHeader.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
#End Region

#End Region

#Region "Private Member"
        ''' <summary>
        ''' Defaults: WellUse starts as "Off" (same text as COMMON_OFF) and Language as
        ''' Language_Other, while the remaining text fields start empty.
        ''' </summary>
        Private myGroupAbbrNo As String = "", myName As String = "", myFurigana As String = String.Empty, myLanguage As String = Language_Other, mySearchKey As String = "", myWellUse As String = "Off", mySendGroup As String = ""
        Private myAbbrNoList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList
        ''' <summary>
        ''' A new group starts NotRegistered, so IsEntry, IsEdited and IsError are all False until
        ''' the flag is changed.
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Private myModel As String = Model_Monochrome
        Private myReferLicence As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence
        Private myAddressKind As String = ""
        Private myImageType As String = IMAGE_ICON
        Private myIconID As String = "1"
#End Region

#Region "Public Property"
        ''' <summary>グループアドレス帳番号</summary>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        ''' <summary>グループ名称</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>フリガナ</summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        ''' <summary>検索対象の言語</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>あいうえお検索文字(ソート用)</summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>よく使う</summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>送信グループ</summary>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>構成宛先</summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>編集ステータス</summary>
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>機種</summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property
        ''' <summary>参照ライセンス</summary>
        Public Property ReferLicence() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>アドレス帳の種類</summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>登録イメージ</summary>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        ''' <summary>アイコン番号</summary>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
#End Region

#Region "Class Constructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>コピーオブジェクト作成</summary>
        Public Function Copy() As CGroupAbbr
            ' Strings and the enum are assigned directly, while AbbrNoList and ReferLicence come
            ' from their own Copy, so the result does not share those two objects with this one.
            Dim objRet As New CGroupAbbr()

            With objRet
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                .AbbrNoList = AbbrNoList.Copy
                .Model = Model
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind
                .ImageType = ImageType
                .IconID = IconID
            End With

            Return objRet
        End Function
        ''' <summary>比較オブジェクト</summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' Checks thirteen members in turn and stops at the first difference; EditFlag is not
            ' compared, so groups differing only in edit status are equal. This is an overload,
            ' not an override, so the inner list's Contains, IndexOf and Remove do not use it.
            With objInfo
                If Not GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Furigana.Equals(.Furigana) Then Return False
                If Not Language.Equals(.Language) Then Return False
                If Not SearchKey.Equals(.SearchKey) Then Return False
                If Not WellUse.Equals(.WellUse) Then Return False
                If Not SendGroup.Equals(.SendGroup) Then Return False
                If Not AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Model.Equals(.Model) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                If Not AddressKind.Equals(.AddressKind) Then Return False
                If Not ImageType.Equals(.ImageType) Then Return False
                If Not IconID.Equals(.IconID) Then Return False

            End With
            Return True
        End Function
#End Region

        ''' <summary>初期値設定</summary>
        ''' <param name="_DoInit">初期化実施区分(true:番号／編集状況を初期値に false：実データを初期値に)</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' When _DoInit is True the number and edit status are cleared too; when False they are
            ' kept, so only the contents of the slot are reset.
            If _DoInit = True Then
                myGroupAbbrNo = ""
                myEditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' AbbrNoList is replaced with a new list, whereas ReferLicence is reset in place
            ' below; code holding the old list keeps its numbers, while code holding the
            ' ReferLicence sees the reset.
            myAbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList

            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            ' After a reset AddressKind is "Public", whereas a newly constructed instance starts
            ' with an empty AddressKind.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub
        ''' <summary>表示用のインデックス</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Pads numeric numbers to three digits: "7" becomes "007", "1234" stays "1234",
                ' and a non-numeric value such as "A1" gives an empty string. XmlIgnore keeps this
                ' derived value out of XML.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' True for Modified, Appended and Registered; False for Deleted, NotRegistered and every
        ''' other flag, including the error flags.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Deleted counts as edited but not as an entry, and Registered counts as an entry but not
        ''' as edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag

                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Check my Abbr is Entry or Error
        ''' </summary>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls; the result is True for any entry or error flag and False
            ' for Deleted and NotRegistered.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' Maps the stored text to the enum; any other value, including an empty string, gives
        ''' DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType
            Select Case Me.mySendGroup
                Case SEND_GROUP_SCAN
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' True only when the stored text maps to Scan through WhatIsMySendGroup.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' True only when the stored text maps to Fax through WhatIsMySendGroup.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Only Model_Monochrome and Model_Color match; any other value hits no case, so the
        ''' function ends without a Return and gives the enum type's default value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.TargetModelType
            Select Case Me.myModel
                Case Model_Monochrome
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' Runs once before the type is first used and fixes the fourteen column names in order;
        ''' GetPackageDataRecord appends its values in this same order, so a column added or moved
        ''' here must be matched there.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' Appends every name but the last followed by a tab and then the last one alone, so the
        ''' header has no trailing tab.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim str As New System.Text.StringBuilder
            For N As Integer = 0 To m_PackageDataName.Count - 2
                str.Append(m_PackageDataName(N) & vbTab)
            Next
            str.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return str.ToString
        End Function
        ''' <summary>
        ''' Writes one value per header column, tab-separated and in the header's order, with no tab
        ''' after the final Language value.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim str As New System.Text.StringBuilder
            str.Append(Me.GroupAbbrNo & vbTab) '"GroupNo"
            str.Append(Me.Name & vbTab) '"Name"
            ' The SendGroup column always holds the fixed text "Send", not the value of
            ' mySendGroup.
            str.Append("Send" & vbTab) '"SendGroup"
            str.Append(Me.ReferLicence.UseReferLicence & vbTab) '"UseReferLicence"
            str.Append(Me.ReferLicence.ReferGroupNo & vbTab) '"ReferGroupNo"
            str.Append(Me.ReferLicence.ReferPossibleLevel & vbTab) '"ReferPossibleLevel"
            ' Joins the member numbers with colons: numbers 1, 5 and 9 give "1:5:9". An empty list
            ' gives an empty column, and the tab is still appended so the column count stays the
            ' same.
            Dim strAbbrList As New System.Text.StringBuilder
            For N As Integer = 0 To Me.AbbrNoList.Count - 2
                strAbbrList.Append(Me.AbbrNoList(N) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then strAbbrList.Append(Me.AbbrNoList(AbbrNoList.Count - 1))
            str.Append(strAbbrList.ToString)
            str.Append(vbTab)
            ' The AddressKind column always holds the fixed text "Public", not the value of
            ' myAddressKind.
            str.Append("Public" & vbTab) '"AddressKind"
            str.Append(Me.ImageType & vbTab) '"ImageType"
            str.Append(Me.IconID & vbTab) '"IconID"
            str.Append(Me.SearchKey & vbTab) '"SearchKey"
            str.Append(Me.WellUse & vbTab) '"WellUse"
            str.Append(Me.Furigana & vbTab) '"Furigana"

            str.Append(Me.Language) '"Language"

            Return str.ToString
        End Function

#Region "Binding Property"

        ''' <summary>
        ''' Boolean view of WellUse that XmlSerializer skips. Reading it turns a null or empty
        ''' WellUse into "Off" by writing the field, and only the exact text "On" reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myWellUse) Then
                    Me.myWellUse = COMMON_OFF
                End If
                If Me.myWellUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever stores "On" or "Off".
                If value Then
                    Me.myWellUse = COMMON_ON
                Else
                    Me.myWellUse = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    '''  グループアドレス帳コレクションクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

#Region "定数"
        ''' <summary>
        ''' Upper bound on groups; none of the Add or Insert members here checks it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "メソッド"

#Region "#####ICollectionクラス汎用処理#####"
        ''' <summary>
        ''' The getter casts the stored object back to CGroupAbbr; an out-of-range index throws from
        ''' the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position the value was stored at.
        ''' </summary>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' The inner list matches with Object.Equals, which CGroupAbbr only overloads and does not
        ''' override, so this matches the same instance only; ContainsKey finds a group by its
        ''' number instead.
        ''' </summary>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' New collection in the same order, made from each group's Copy, so lists and licences are
        ''' not shared with this one.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim objRet As New CGroupAbbrCollection

            For lngIndex As Integer = 0 To Count - 1
                objRet.Add(item(lngIndex).Copy)
            Next

            Return objRet
        End Function

        ''' <summary>
        ''' Position-by-position comparison through CGroupAbbr.Equals, which ignores EditFlag, so
        ''' collections that differ only in edit flags compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For lngIndex As Integer = 0 To Count - 1
                If Not objInfo(lngIndex).Equals(item(lngIndex)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only Registered groups, which is narrower than IsEntry, where Modified and
        ''' Appended also count.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim lngRet As Integer = 0

            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    lngRet += 1
                End If
            Next

            Return lngRet
        End Function

        ''' <summary>
        ''' Stops at the first group in an error state; an empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Stops at the first group reporting Modified, Appended or Deleted; an empty collection
        ''' returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For lngAbbrIndex As Integer = 0 To Count - 1
                If item(lngAbbrIndex).IsEdited Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Matches by GroupAbbrNo text rather than by instance. A null target or an empty number
        ''' returns False even if some item has an empty number, and "005" does not match "5".
        ''' </summary>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            If target Is Nothing Then Return False
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
            For i As Integer = 0 To Count - 1
                If target.GroupAbbrNo.Equals(item(i).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class
End Namespace
