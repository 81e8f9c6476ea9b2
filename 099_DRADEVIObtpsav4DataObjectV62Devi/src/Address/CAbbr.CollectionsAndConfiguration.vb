' Holds address-book data for a device: a typed list of CAbbr entries, small address and copy
' configuration records, default job settings, the CGroupAbbr group entry and a typed list of
' groups. Each record offers Copy, which builds a new instance and calls Copy on nested objects,
' and a field-by-field Equals. An entry's EditFlag drives the state tests (entry, edited, error),
' and the collections aggregate them by scanning every item. CGroupAbbr also writes a
' tab-separated export row whose column order must match the shared header list built once in its
' static constructor.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common


Namespace Address

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Every item is stored as Object and cast back to CAbbr on
    ''' read, so anything else placed in the inner list makes the indexer throw
    ''' InvalidCastException.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="DataObjectV62.Device.Address")> _
        Public Class CAbbrCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Public limit of 2000 entries. Add, Insert and the indexer in this class do not compare
        ''' Count against it, so callers that need the limit must check it themselves.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the underlying
        ''' list. The setter replaces the slot in place without moving other items.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = CType(Value, CAbbr)
            End Set
        End Property

        ''' <summary>
        ''' Linear scan that returns the first entry whose AbbrNo equals key with an ordinal,
        ''' case-sensitive String.Equals. With duplicates, the earlier index wins. With no match it
        ''' returns Nothing. A Nothing key throws NullReferenceException unless the collection is
        ''' empty. Example: with entries "001" and "002", key "002" returns the second entry and "2"
        ''' returns Nothing.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For ii As Integer = 0 To Count - 1
                    If key.Equals(Me(ii).AbbrNo) = True Then
                        Return Me(ii)
                    End If
                Next ii
                Return Nothing
            End Get
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based index given to the new item, which is the old Count.
            Return List.Add(CType(value, Object))
        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(CType(value, Object))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, CType(value, Object))
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase raises ArgumentException when the value is not in the list, so a
            ' Remove on an absent item is not silently ignored.
            List.Remove(CType(value, Object))
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(CType(value, Object))
        End Function

#Region " ICopyPastable の実装 "

        ''' <summary>
        ''' Keeps the item order, and each slot gets its own CAbbr.Copy result, so later edits to
        ''' the copy's items do not reach this collection's items.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim col As New CAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                col.Add(Me.Item(i).Copy())
            Next
            Return col
        End Function

        ''' <summary>
        ''' Order-sensitive comparison: it first rejects Nothing or a different Count, then compares
        ''' item i with item i through CAbbr.Equals. Example: [A, B] compared with [B, A] is False
        ''' even though both hold the same entries.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False                             ' 相手がいなければ False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

#End Region

        ''' <summary>
        ''' Counts only items whose EditFlag is exactly Registered. Modified and Appended items are
        ''' left out, unlike CGroupAbbr.IsEntry. Example: flags Registered, Modified, Registered
        ''' give 2.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0
            For ii As Integer = 0 To Count - 1
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then entryCount = entryCount + 1
            Next ii
            Return entryCount
        End Function

        ''' <summary>
        ''' Same Registered-only count, narrowed to entries whose
        ''' SendConfiguration.AddressInfo.SendMode equals CountSendMode. A Nothing or empty mode
        ''' returns 0 at once rather than matching entries with an empty SendMode.
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            If CountSendMode Is Nothing OrElse _
                CountSendMode.Equals("") = True Then
                Return 0
            End If
            Dim entryCount As Integer = 0
            For ii As Integer = 0 To Count - 1
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' Ordinal, case-sensitive match, so the mode string must have the same casing
                    ' as SendMode.
                    If CountSendMode.Equals(Me(ii).SendConfiguration.AddressInfo.SendMode) Then
                        entryCount = entryCount + 1
                    End If
                End If
            Next ii
            Return entryCount
        End Function

        ''' <summary>
        ''' Stops at the first item reporting an error. An empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsError = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as any item reports an edit. An empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the same constant for every instance, whatever the collection holds.
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey    ' タグの頭に入る文字列
            Return "DataObjectV62"
        End Function

#Region " ICloneable の実装 "

        ''' <summary>
        ''' Returns the same deep copy as Copy, typed as Object. ICloneable is reached through
        ''' ICopyPastable, the only interface this class lists.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy
        End Function

#End Region

#Region " ISerializable の実装 "

        ''' <summary>
        ''' Only redirects deserialization to CAbbrCollection. No member values are added to info,
        ''' so this path writes none of the items.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

#End Region

        ''' <summary>
        ''' Total number of items whatever their EditFlag, unlike GetEntryCount, which counts only
        ''' Registered ones.
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Count
        End Function

        ''' <summary>
        ''' Counts entries that carry certificate data, whatever their EditFlag. CertificationData
        ''' is checked first and SmimeSetting.CertData only as a fallback, so an entry holding both
        ''' is counted once. Null or zero-length data does not count. Example: one entry with both,
        ''' one with only CertData and one with neither give 2.
        ''' </summary>
        Public Function GetSmimeDataCount() As Integer
            Dim _Count As Integer = 0
            For Each ab As CAbbr In List
                If Not ab.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso ab.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    _Count += 1
                ElseIf Not ab.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso ab.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    _Count += 1
                End If
            Next
            Return _Count
        End Function

    End Class

    ''' <summary>
    ''' Three string settings, each starting as an empty string. Equals throws
    ''' NullReferenceException when objInfo is Nothing, or when one of this instance's fields has
    ''' been set to Nothing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.Address")> _
    Public Class CAddressConfiguration

        Private mySupport As String = ""
        Private myMaxValue As String = ""
        Private myUserEdit As String = ""

        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent record.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim NewObj As New CAddressConfiguration
            With NewObj
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return NewObj
        End Function

        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
                If Not Me.UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Same pattern as CAddressConfiguration with two fields. Equals needs a non-Nothing argument
    ''' and non-Nothing fields on this side.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.Address")> _
    Public Class CCopyConfiguration

        Private mySupport As String = ""
        Private myMaxValue As String = ""

        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CCopyConfiguration
            Dim NewObj As New CCopyConfiguration
            With NewObj
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return NewObj
        End Function

        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' The three default job objects are created when the instance is constructed, so Copy and
    ''' Equals can call into them without a null check. Assigning Nothing through a setter makes
    ''' both throw.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.Address")> _
    Public Class CDefulatAddressSetting
        Private myDefaultScanJob As New CProgramKey
        Private myDefaultFaxJob As New CProgramKey
        Private myDefaultSendJob As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSendJobInf

        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Public Property DefaultSendJob() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each nested job is duplicated through its own Copy rather than shared with the new
        ''' instance.
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            Dim NewObj As New CDefulatAddressSetting
            With NewObj
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return NewObj
        End Function

        ''' <summary>
        ''' Delegates to each nested object's Equals in turn. The objects' own rules decide what
        ''' counts as equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' グループアドレス帳
    ''' </summary>
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        Private myGroupAbbrNo As String                                         ' GroupAbbr.GroupAbbrNo
        Private myName As String                                            ' GroupAbbr.Name

        Private myFurigana As String
        Private myLanguage As String       '※言語属性(Furigana編集画面がこの言語の場合だけ項目表示)
        Private mySearchKey As String                                       ' GroupAbbr.SearchKey
        ''' <summary>
        ''' Stored as the text "On" or "Off" so it is serialized as a string. IsWellUse gives the
        ''' Boolean view of the same field.
        ''' </summary>
        Private myWellUse As String
        Private mySendGroup As String                                       ' GroupAbbr.SendGroup
        ''' <summary>
        ''' Member address numbers of the group. Both Copy and GetPackageDataRecord read its
        ''' elements as strings.
        ''' </summary>
        Private myAbbrNoList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAbbrNoList
        Private myEditFlag As CEnumDefine.EEditFlag           ' 編集状態
        Private myModel As String                                ' グループアドレス帳のタイプ(Monochrome, Color)
        Private myReferLicence As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CReferLicence ' GroupAbbr/ReferLicence

        ''' <summary>
        ''' The constructor leaves this empty, while SetDefault sets "Public".
        ''' </summary>
        Private myAddressKind As String

        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Minimum width used when DispGroupAbbrNo pads a numeric group number with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        Private myImageType As String
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Private myIconID As String

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#Region "プロパティ"
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML, so only the WellUse string is persisted. The getter turns a Nothing
        ''' or empty field into "Off" by writing the field, so reading it can change what WellUse
        ''' returns later. Only the exact text "On" reads True. Example: "on" or "Yes" read False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw string view with no validation. Any text is stored and serialized as given.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Each list element is serialized as an AbbrNo element inside the AbbrNoList element.
        ''' </summary>
        <XmlArrayItem("AbbrNo")> _
    Public Property AbbrNoList() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAbbrNoList)
                myAbbrNoList = Value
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

        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        Public Property ReferLicence() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' Gives every string field a non-Nothing value so Equals and the export row can use them
        ''' without null checks. A new group starts as NotRegistered, Monochrome, Icon image with
        ''' icon "1", and not frequently used.
        ''' </summary>
        Public Sub New()
            myGroupAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            myAbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAbbrNoList
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myModel = Model_Monochrome ' デフォルト値はモノクロ
            myReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CReferLicence
            myAddressKind = ""
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' AbbrNoList and ReferLicence are duplicated through their own Copy. The string fields and
        ''' EditFlag are carried over as values, so the copy keeps the same edit state.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim NewObj As New CGroupAbbr
            With NewObj
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return NewObj
        End Function

        ''' <summary>
        ''' Compares thirteen fields in order and stops at the first difference. EditFlag is not
        ''' compared, so two groups that differ only in edit state are equal. A Nothing argument, or
        ''' a Nothing string field on this instance, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Furigana.Equals(.Furigana) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.SendGroup.Equals(.SendGroup) Then Return False
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Me.Model.Equals(.Model) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
                If Not Me.ImageType.Equals(.ImageType) Then Return False
                If Not Me.IconID.Equals(.IconID) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit False, the group number and edit state are kept and only the content is
        ''' reset, so an existing slot can be blanked while staying identified. True also clears the
        ''' number and returns the group to NotRegistered.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' A new list replaces the old one. Any caller still holding the previous list keeps
            ' its old contents.
            myAbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CAbbrNoList
            myModel = Model_Monochrome ' デフォルト値はモノクロ
            ' ReferLicence is reset in place rather than replaced, so references already handed
            ' out see the defaults.
            myReferLicence.SetDefault()
            ' Unlike the constructor, which leaves AddressKind empty, a reset group is marked
            ' "Public".
            myAddressKind = "Public"
            myImageType = IMAGE_ICON

            myIconID = "1"

        End Sub

        ''' <summary>
        ''' Display form of the number. A numeric value is left-padded with zeros to LENGTH_NUMBER
        ''' characters, and anything IsNumeric rejects, including Nothing, shows as empty. Example:
        ''' "7" gives "007", "1234" stays "1234" and "A1" gives "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Registered, Modified and Appended groups count as present in the book. Deleted,
        ''' NotRegistered and the error states do not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Flags that differ from the stored book: Modified, Appended and Deleted. A plain
        ''' Registered group is not edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Covers both general errors and duplicate errors.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' A group that is an entry or in error still occupies its slot. NotRegistered and Deleted
        ''' groups do not. Both tests are always evaluated, which is harmless because neither has
        ''' side effects.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' Maps the stored SendGroup text to the enum. Any text other than the two constants,
        ''' including an empty string, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            Return (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan)
        End Function

        Public Function IsSendGroupFax() As Boolean
            Return (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax)
        End Function

        ''' <summary>
        ''' An unrecognized Model string falls to Case Else and returns the uninitialized local,
        ''' which is the enum's default zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Dim TargetModel As CEnumDefine.TargetModelType
            Select Case myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
                Case Else
                    Return TargetModel
            End Select
        End Function
#End Region

#Region "パッケージ"
        ''' <summary>
        ''' Export column names in output order, built once per type. GetPackageHeader and
        ''' GetPackageDataRecord must keep the same fourteen columns in the same order, or rows and
        ''' header go out of step.
        ''' </summary>
        Private Shared m_PackageDataName As Collections.Specialized.StringCollection

        Shared Sub New()
            m_PackageDataName = New Collections.Specialized.StringCollection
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
        ''' Joins the names with tabs and leaves no trailing tab: the loop stops one short and the
        ''' last name is appended on its own.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim ret As New System.Text.StringBuilder
            For nCnt As Integer = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName(nCnt) + vbTab)
            Next
            ret.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return ret.ToString
        End Function

        ''' <summary>
        ''' Builds one tab-separated row in header order. A Nothing string adds nothing when
        ''' concatenated, so its column comes out empty. The SendGroup column always holds the
        ''' literal "Send" and the AddressKind column the literal "Public", whatever the properties
        ''' hold. Values are written as they are, so a tab inside a value would shift the columns
        ''' after it.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim ret As New System.Text.StringBuilder
            'グループアドレス帳番号
            ret.Append(GroupAbbrNo + vbTab)
            'グループアドレス帳名前
            ret.Append(Name + vbTab)
            'グループアドレス帳送信グループ
            ret.Append("Send" + vbTab)
            'load use referral license
            ret.Append(ReferLicence.UseReferLicence + vbTab)
            'load refferal group No
            ret.Append(ReferLicence.ReferGroupNo + vbTab)
            'load referral possible level
            ret.Append(ReferLicence.ReferPossibleLevel + vbTab)

            'アドレス帳番号
            Dim strAdrno As New System.Text.StringBuilder
            ' Joins member numbers with ':' without a trailing separator. Example: "1", "5" and
            ' "12" give "1:5:12".
            For nCnt As Integer = 0 To AbbrNoList.Count - 2
                strAdrno.Append(AbbrNoList(nCnt) + ":")
            Next
            ' Guards the last-element append, so an empty list leaves an empty column instead of
            ' indexing at -1.
            If AbbrNoList.Count > 0 Then
                strAdrno.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If

            ret.Append(strAdrno.ToString)

            ' Added separately because the joined number list carries no separator of its own.
            ret.Append(vbTab)
            'アドレス帳の種類
            ret.Append("Public" + vbTab)

            'アイコン種別
            ret.Append(ImageType + vbTab)
            'アイコン番号
            ret.Append(IconID)

            ' Closes the IconID column, which was appended without a tab.
            ret.Append(vbTab)

            '検索キー
            ret.Append(SearchKey + vbTab)
            ' 「よく使う」フラグ
            ret.Append(WellUse + vbTab)
            '  ふりがな
            ret.Append(Furigana + vbTab)
            ' 言語属性
            ret.Append(Language)

            Return ret.ToString
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase for group entries. Unlike CAbbrCollection, it declares no
    ''' interfaces and has no Serializable attribute.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV62.Device.Address")> _
        Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Public limit of 2000 groups. None of the add or insert members here check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Get and set cast between Object and CGroupAbbr. An out-of-range index throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = CType(Value, CGroupAbbr)
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(CType(value, Object))
        End Function

        ''' <summary>
        ''' Goes through the untyped list, which compares with Object.Equals. CGroupAbbr only
        ''' declares a typed Equals and does not override Object.Equals, so IndexOf, Remove and
        ''' Contains match by reference, not by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(CType(value, Object))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, CType(value, Object))
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the group is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(CType(value, Object))
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(CType(value, Object))
        End Function
#Region " ICopyPastable の実装 "
        ''' <summary>
        ''' Keeps the order and gives each slot its own CGroupAbbr.Copy, including the item's
        ''' EditFlag.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim col As New CGroupAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                col.Add(Me.Item(i).Copy())
            Next
            Return col
        End Function

        ''' <summary>
        ''' Order-sensitive and built on CGroupAbbr.Equals, which skips EditFlag. Two collections
        ''' with the same groups in the same order are equal even if their edit states differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False                             ' 相手がいなければ False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function
#End Region

        ''' <summary>
        ''' Counts only Registered groups. Modified and Appended groups are left out, although
        ''' IsEntry treats them as present.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0
            For ii As Integer = 0 To Count - 1
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then entryCount = entryCount + 1
            Next ii
            Return entryCount
        End Function

        ''' <summary>
        ''' True at the first group in an error state. An empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsError = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True at the first Modified, Appended or Deleted group.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Matches by GroupAbbrNo rather than by reference, unlike Contains, so a separate object
        ''' with the same number is found. A Nothing target, or one with a Nothing or empty number,
        ''' returns False even if that object is in the list. Example: a target numbered "005"
        ''' matches a stored "005" but not "5".
        ''' </summary>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            If target Is Nothing Then
                Return False
            End If
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If
            For ii As Integer = 0 To Count - 1
                If target.GroupAbbrNo.Equals(Me(ii).GroupAbbrNo) = True Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
