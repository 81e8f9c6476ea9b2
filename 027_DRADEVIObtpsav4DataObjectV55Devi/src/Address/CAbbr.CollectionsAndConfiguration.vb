' Holds a device's address-book data: a typed list of CAbbr entries, two small configuration
' records of strings, a set of default jobs, and group entries with their own typed list. Each
' class has a Copy that builds a new instance member by member and a typed Equals that compares
' member by member, or element by element in list order. Entries and groups carry an EditFlag, and
' the collection helpers scan it to count registered items and to spot errors or edits, stopping
' at the first hit. Groups can also be written out as tab-separated rows whose column order is
' fixed once by a shared name list, and the header and record methods must stay in step with that
' list.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter

Namespace Address

    ''' <summary>
    ''' Typed list of CAbbr entries that can be copied and pasted. The class implements Clone and
    ''' GetObjectData below while declaring only ICopyPastable, so that interface brings ICloneable
    ''' and ISerializable with it.
    ''' </summary>
    <System.Serializable(), XmlType(Namespace:="DataObjectV55.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Add and Insert in this class do not check this limit.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ' --- インデクサ
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property

        ' --- CollactionBase
        Public Overloads Function Add(ByVal value As CAbbr) As Integer
            ' Returns the position of the new item. CollectionBase's default validation rejects
            ' Nothing with ArgumentNullException, so items added this way are never Nothing.
            Return List.Add(value)
        End Function

        Public Overloads Function IndexOf(ByVal value As CAbbr) As Integer
            ' The untyped list compares with Equals(Object), not with the typed Equals overload
            ' that Equals(CAbbrCollection) uses, so the two can disagree about whether an item is
            ' present.
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CAbbrCollection
            ' The new list gets a Copy of each item in the same order, so later changes to items
            ' in either list do not reach the other list's items.
            Dim _new As New CAbbrCollection
            Dim cnt As Integer
            For cnt = 0 To Count - 1
                _new.Add(Me(cnt).Copy())
            Next
            Return _new
        End Function

        ''' <summary>
        ''' This is an overload, not an override, so a call made through an Object reference still
        ''' uses the inherited Equals(Object).
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Comparing the counts first keeps the loop below from indexing past the end of the
            ' shorter list.
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            For cnt As Integer = 0 To Me.Count - 1
                ' Items are compared position by position, so the same items in a different order
                ' give False.
                If Not objInfo(cnt).Equals(Me(cnt)) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' Only entries flagged Registered are counted. NotRegistered, Modified, Deleted and error
        ''' entries are not.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            Dim i As Integer
            For i = 0 To Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' Nothing or an empty mode returns 0 at once, without scanning the list.
            If CountSendMode Is Nothing OrElse CountSendMode = "" Then
                Return 0
            End If
            Dim cnt As Integer = 0
            Dim i As Integer
            For i = 0 To Count - 1
                ' Only Registered entries are considered. For example, three Registered entries
                ' with send modes A, A and B plus a Modified entry with mode A give 2 for mode A.
                If Me(i).EditFlag = EEditFlag.Registered Then
                    ' String.Equals is ordinal and case-sensitive, so the mode must match exactly.
                    ' Each Registered entry needs SendConfiguration and its AddressInfo to be set
                    ' for this line to run.
                    If CountSendMode.Equals(Me(i).SendConfiguration.AddressInfo.SendMode) Then
                        cnt += 1
                    End If
                End If
            Next
            Return cnt
        End Function

        Public Function IsError() As Boolean
            ' Stops at the first entry in error. An empty list gives False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Stops at the first edited entry. An empty list gives False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ' AbbrNo をキーにしてアイテム取得 @@ 2010.11.14
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear search that returns the first entry whose AbbrNo matches the key exactly
                ' and ordinally, so a duplicated number always resolves to its earliest position.
                ' An unmatched key returns Nothing.
                For i As Integer = 0 To Count - 1
                    If key.Equals(Me(i).AbbrNo) Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ' ItemKey の取得 -- Version4.1.x -- @@ 2012.08.10
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Returns the same fixed string for every instance, whatever the contents.
            Return "DataObjectV55"
        End Function

        ''' <summary>
        ''' Cloning goes through Copy, so every clone holds copied entries rather than the original
        ''' ones.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the type is recorded. No items or other values are added to info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every item whatever its EditFlag, unlike GetEntryCount, which counts only
            ' Registered ones.
            Return Count
        End Function

        Public Function GetSmimeDataCount() As Integer
            Dim cnt As Integer = 0
            ' For Each over the untyped list casts each item to CAbbr as it goes.
            For Each dat As CAbbr In MyBase.List
                ' An entry is counted once even when both certificate fields are filled.
                ' CertificationData is checked first, and SmimeSetting.CertData only when the
                ' first is Nothing or empty. For example, entries with data in the first field,
                ' data only in the second field, and neither give 2.
                If ((Not dat.SendConfiguration.AddressInfo.CertificationData Is Nothing) AndAlso (dat.SendConfiguration.AddressInfo.CertificationData.Length > 0)) Then
                    cnt += 1
                ElseIf ((Not dat.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing) AndAlso (dat.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0)) Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

    End Class

    ''' <summary>
    ''' Three string settings, each empty by default, kept as strings rather than parsed values.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.Address")> _
    Public Class CAddressConfiguration
        '以下DeviceAttributeに含まれる情報　アドレス帳詳細画面から設定
        Public Sub New()

        End Sub

        '対応
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        '最大数
        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        'ユーザー設定
        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so copying the three references gives a fully independent copy.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim _Value As New CAddressConfiguration
            With _Value
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return _Value
        End Function

        ''' <summary>
        ''' All three values must match under ordinal, case-sensitive string comparison. The first
        ''' mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then
                    Return False
                End If
                If Not MaxValue.Equals(.MaxValue) Then
                    Return False
                End If
                If Not UserEdit.Equals(.UserEdit) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Same shape as CAddressConfiguration, with no UserEdit value.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.Address")> _
    Public Class CCopyConfiguration
        '以下DeviceAttributeに含まれる情報　アドレス帳詳細画面から設定

        '対応
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        '最大数
        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Public Function Copy() As CCopyConfiguration
            Dim _Value As New CCopyConfiguration
            With _Value
                .Support = Support
                .MaxValue = MaxValue
            End With
            Return _Value
        End Function

        ''' <summary>
        ''' Both values must match exactly. Support is checked before MaxValue.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then
                    Return False
                End If
                If Not MaxValue.Equals(.MaxValue) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds the default scan, fax and send jobs, which Copy and Equals handle part by part.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.Address")> _
    Public Class CDefulatAddressSetting
        Private myDefaultScanJob As CProgramKey
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property
        Private myDefaultFaxJob As CProgramKey
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As New CSendJobInf
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor fills both program keys, and the send job is created with its field, so
        ''' a new instance has all three parts set before Copy or Equals reaches into them.
        ''' </summary>
        Public Sub New()
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
        End Sub

        ''' <summary>
        ''' The parts the constructor created are replaced at once with copies taken from this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            Dim _Value As New CDefulatAddressSetting
            With _Value
                .DefaultScanJob = DefaultScanJob.Copy()
                .DefaultFaxJob = DefaultFaxJob.Copy()
                .DefaultSendJob = DefaultSendJob.Copy()
            End With
            Return _Value
        End Function

        ''' <summary>
        ''' Each part's own Equals decides. The scan job is checked first, then fax, then send.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not DefaultScanJob.Equals(.DefaultScanJob) Then
                    Return False
                End If
                If Not DefaultFaxJob.Equals(.DefaultFaxJob) Then
                    Return False
                End If
                If Not DefaultSendJob.Equals(.DefaultSendJob) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Unlike the other types here, this XML type name has no namespace. It is serialized as
    ''' GroupAbbr.
    ''' </summary>
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        Private myGroupAbbrNo As String = ""
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        '--- Furigana ---------------------------------------------------------------
        Private myFurigana As String = String.Empty
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        ''' <summary>
        ''' Language defaults to the Other constant, and SetDefault restores the same value.
        ''' </summary>
        Private myLanguage As String = Language_Other
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        '--- Furigana ---------------------------------------------------------------

        Private mySearchKey As String = ""
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the On/Off strings below. IsWellUse is the Boolean view of this field.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Private mySendGroup As String = ""
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        Private myAbbrNoList As New CAbbrNoList
        ''' <summary>
        ''' Each number in the list is serialized as its own AbbrNo element inside the AbbrNoList
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' A new group starts NotRegistered. IsEntry treats that as an entry, but the collection's
        ''' GetEntryCount counts only Registered groups.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Only these two model strings are mapped by WhatIsMyTargetModel.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Private myModel As String = Model_Monochrome
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        Private myReferLicence As New CReferLicence
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        Private myAddressKind As String = ""
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        '------IconのTypeとID------------
        Private myImageType As String = IMAGE_ICON
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        ''' <summary>
        ''' The icon ID is kept as a string, and SetDefault restores "1".
        ''' </summary>
        Private myIconID As String = "1"
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width used by DispGroupAbbrNo when padding numeric group numbers with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings and the flag are assigned directly. AbbrNoList and ReferLicence go through their
        ''' own Copy so the new group gets its own instances.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim _Value As New CGroupAbbr
            With _Value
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
            Return _Value
        End Function

        ''' <summary>
        ''' EditFlag is not compared, so two groups with the same data but different edit states are
        ''' equal. The first differing member returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Not GroupAbbrNo.Equals(.GroupAbbrNo) Then
                    Return False
                End If

                If Not Name.Equals(.Name) Then
                    Return False
                End If

                If Not Furigana.Equals(.Furigana) Then
                    Return False
                End If

                If Not Language.Equals(.Language) Then
                    Return False
                End If

                If Not SearchKey.Equals(.SearchKey) Then
                    Return False
                End If

                If Not WellUse.Equals(.WellUse) Then
                    Return False
                End If

                If Not SendGroup.Equals(.SendGroup) Then
                    Return False
                End If

                ' The list's own Equals decides this comparison.
                If Not AbbrNoList.Equals(.AbbrNoList) Then
                    Return False
                End If
                If Not Model.Equals(.Model) Then
                    Return False
                End If
                If Not ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                If Not AddressKind.Equals(.AddressKind) Then
                    Return False
                End If
                If Not ImageType.Equals(.ImageType) Then
                    Return False
                End If
                If Not IconID.Equals(.IconID) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Passing True also clears the group number and resets the flag to NotRegistered. Passing
        ''' False keeps both, so the group keeps its identity and edit state while its contents
        ''' return to defaults.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit) Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' The number list is replaced with a new empty list, while ReferLicence below is reset
            ' in place. Code that still holds the old list keeps its contents.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome

            myReferLicence.SetDefault()

            ' SetDefault sets AddressKind to "Public", while a freshly constructed group has it
            ' empty, so the two starting states differ here.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get

                ' "7" becomes "007" and "12" becomes "012". "1234" stays as it is, because PadLeft
                ' never truncates. A non-numeric number gives an empty display string.
                If (IsNumeric(myGroupAbbrNo)) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If

            End Get
        End Property

        ''' <summary>
        ''' Deleted counts as an entry here and is also edited. Modified and Appended are edited
        ''' but not entries; NotRegistered and Registered are entries only.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.NotRegistered, EEditFlag.Registered, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count as errors. Every other flag, including Deleted,
        ''' returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' A group flagged Modified is neither an entry nor an error, so IsExist returns False
            ' for it. Or evaluates both calls, which is harmless because neither changes state.
            Return IsEntry() Or IsError()
        End Function

        '---- 17.05.27 ----> Bug The data that are in accordance with search condition can not be shown.
        Public Function WhatIsMySendGroup() As SendGroupType
            ' With no Option Compare line the comparison is binary, so only "Scan" and "Fax" in
            ' exact case match. Anything else, including "scan", maps to DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN : Return SendGroupType.Scan
                Case SEND_GROUP_FAX : Return SendGroupType.Fax
                Case Else : Return SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' True only when SendGroup is exactly "Scan". IsSendGroupFax does the same for "Fax".
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
        '---- <---- 17.05.27 E

        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Model_Monochrome maps to Monochrome and Model_Color maps to Color, with the same
            ' exact-case matching as WhatIsMySendGroup.
            Select Case myModel
                Case Model_Monochrome : Return TargetModelType.Monochrome
                Case Model_Color : Return TargetModelType.Color
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' Column names for the tab-separated export, shared by all instances. Their order must
        ''' match the field order written by GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the class is first used, so the header list is filled before
        ''' GetPackageHeader can read it.
        ''' </summary>
        Shared Sub New()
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
        ''' Joins the 14 names with tabs and adds no trailing tab. The loop stops one short so the
        ''' last name can be appended without a separator.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            ' This relies on the list holding at least one name, which the shared constructor
            ' guarantees.
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function
        ''' <summary>
        ''' Writes the 14 fields in the header's order: number, name, a fixed "Send", three licence
        ''' values, the joined number list, a fixed "Public", image type, icon ID, search key,
        ''' well-use, furigana and language. The last field has no trailing tab.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(Me.GroupAbbrNo & vbTab)
            sb.Append(Me.Name & vbTab)
            'Groupなのでアドレスの区別は必要ないのでSendを使う。
            sb.Append("Send" & vbTab)
            ' The three ReferLicence values fill the UseReferLicence, ReferGroupNo and
            ' ReferPossibleLevel columns in that order.
            sb.Append(Me.ReferLicence.UseReferLicence & vbTab)
            sb.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            sb.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)

            ' Numbers are joined with colons into one column. For example, 1, 5 and 9 become
            ' "1:5:9", and an empty list leaves the column empty between its tabs.
            Dim sb2 As New System.Text.StringBuilder
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                sb2.Append(AbbrNoList(i) & ":")
            Next
            ' The last number is appended without a colon, and only when the list has items, so an
            ' empty list adds nothing.
            If Me.AbbrNoList.Count > 0 Then
                sb2.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            sb.Append(sb2.ToString)
            sb.Append(vbTab)

            ' The AddressKind column is always written as "Public", whatever the AddressKind
            ' property holds.
            sb.Append("Public" & vbTab)

            sb.Append(Me.ImageType & vbTab)

            ' The tab after IconID is appended on its own line but still separates the IconID and
            ' SearchKey columns.
            sb.Append(Me.IconID)
            sb.Append(vbTab)
            sb.Append(Me.SearchKey & vbTab)

            sb.Append(Me.WellUse & vbTab)

            sb.Append(Me.Furigana & vbTab)
            sb.Append(Me.Language)

            Return sb.ToString
        End Function

        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading the property can write to the field: Nothing or empty is normalized to
                ' Off before the comparison.
                If (String.IsNullOrEmpty(myWellUse)) Then
                    myWellUse = COMMON_OFF
                End If
                ' Only the exact string "On" counts as True. Any other stored value reads as
                ' False.
                If (myWellUse.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing the property stores only the two constants, so after a write the field
                ' always holds "On" or "Off".
                If (value) Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ' GroupAbbr ===========================================================================================
    <XmlType(Namespace:="DataObjectV55.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed list of CGroupAbbr groups. It mirrors CAbbrCollection but implements no
        ''' copy-and-paste interface and is not marked Serializable. Add and Insert do not check
        ''' this limit.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ' --- インデクサ
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        ' --- CollactionBase
        Public Overloads Function Add(ByVal value As CGroupAbbr) As Integer
            ' CollectionBase's default validation rejects Nothing, so groups added this way are
            ' never Nothing.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the untyped list, which compares with
        ''' Equals(Object), not with the typed Equals(CGroupAbbr) overload. ContainsKey is the
        ''' lookup by group number.
        ''' </summary>
        Public Overloads Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each group is copied with CGroupAbbr.Copy, so the new list owns separate groups in the
        ''' same order.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim _new As New CGroupAbbrCollection
            Dim cnt As Integer
            For cnt = 0 To Count - 1
                _new.Add(Me(cnt).Copy())
            Next
            Return _new
        End Function

        ''' <summary>
        ''' Same rules as CAbbrCollection.Equals: Nothing or a different count gives False, and
        ''' groups are compared position by position. Because CGroupAbbr.Equals skips EditFlag,
        ''' lists that differ only in edit state are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For cnt As Integer = 0 To Me.Count - 1
                If Not objInfo(cnt).Equals(Me(cnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only Registered groups are counted. NotRegistered and Deleted groups are not counted
        ''' here, even though CGroupAbbr.IsEntry treats them as entries.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            Dim i As Integer
            For i = 0 To Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        '===16.04.27 ---------->>>Bug When a Scan group is registered,the data are deleted.
        Public Function IsError() As Boolean
            ' Stops at the first group flagged OnError or OnErrorDuplicate. An empty list gives
            ' False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Stops at the first group flagged Modified, Appended or Deleted. An empty list gives
        ''' False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function
        '===16.04.27 <<<----------Bug When a Scan group is registered,the data are deleted.
        '17.01.11 Fix Bug21603
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' A Nothing group, or one with no number, is never reported as present, so unnumbered
            ' groups cannot be matched against each other.
            If (target Is Nothing) Then
                Return False
            ElseIf ((target.GroupAbbrNo Is Nothing) OrElse (target.GroupAbbrNo.Equals(""))) Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' Matches on group number alone, with ordinal comparison. A different instance
                ' with the same number counts as present, which Contains would not report unless
                ' Equals(Object) says so.
                If (target.GroupAbbrNo.Equals(Me(i).GroupAbbrNo)) Then
                    Return True
                End If
            Next

            Return False
        End Function
    End Class

End Namespace
