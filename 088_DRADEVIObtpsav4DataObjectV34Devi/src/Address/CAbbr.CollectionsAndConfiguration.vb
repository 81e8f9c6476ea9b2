' Holds the address-book data objects for one device data version. These are a typed list of
' abbreviated-dial entries with counting and lookup helpers, string settings for address and copy
' support, a holder of default jobs, and group entries with their own typed list. Every class
' offers Copy, which builds a new object and calls Copy on any nested objects, and a typed Equals
' that compares property by property. Entry state lives in each item's EditFlag, and the
' collections derive registration counts and error and edit status by scanning items in order.
' CGroupAbbr also writes tab-separated package rows whose column order is fixed by its shared
' constructor.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports System.Text

Namespace Address

    ''' <summary>
    ''' Typed wrapper over CollectionBase's list of CAbbr. All access goes through List, so
    ''' CollectionBase's default validation rejects Nothing with ArgumentNullException on Add,
    ''' Insert and Item set. The copy-paste interface is served by Clone, DataCount, VersionKey and
    ''' GetObjectData.
    ''' </summary>
    <Serializable()> _
    <XmlType([Namespace] := "DataObjectV34.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        '----------------------------------------------------------------------------
        'Consts

        '登録可能数(2000)
        Public Const COUNT_MAX As Integer = 2000

        '----------------------------------------------------------------------------
        'Override定義

        Default _
        Public Property Item(ByVal index As Integer) As CAbbr

            Get
                ' Casts the stored object back to CAbbr; an index below 0 or at or above Count
                ' throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CAbbr)
            End Get

            Set(ByVal value As CAbbr)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based position of the appended entry, e.g. 0 for the first Add on
            ' an empty collection.
            Return (Me.List.Add(CType(value, Object)))
        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when no stored element matches; matching is done by the underlying list's
            ' Object.Equals call, not by the typed Equals methods in this file.
            Return (Me.List.IndexOf(CType(value, Object)))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            ' An index equal to Count appends; later entries shift up by one, so any indexes
            ' callers kept become stale.
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            ' Through CollectionBase, removing an entry that is not in the list throws
            ' ArgumentException rather than doing nothing.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function

        '----------------------------------------------------------------------------
        'Public関数

        Public Function Copy() As CAbbrCollection
            ' Deep copy: each entry is duplicated by its own Copy in the same order, so editing
            ' the clone leaves this collection's entries untouched.
            Dim objClone As New CAbbrCollection()

            '自身を複製
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objClone.Add(Me.Item(i).Copy())
            Next

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            ' A Nothing argument counts as unequal instead of raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '自身と比較
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            ' Entries are compared position by position through the other collection's item
            ' Equals, so the same entries in a different order are unequal; two empty collections
            ' are equal.
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Function GetEntryCount() As Integer

            '登録されているエントリ数を取得
            Dim count As Integer = 0
            ' Counts only entries whose EditFlag is exactly Registered, so flags Registered,
            ' Appended, Registered give 2; Modified, Appended, Deleted and error entries are
            ' skipped.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then count += 1
            Next
            Return count
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer

            '登録されているエントリ数を取得
            'Fax、スキャントゥメールで区別
            Dim count As Integer
            ' A Nothing or empty mode returns 0 at once rather than matching entries whose send
            ' mode is empty.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            count = 0
            For i As Integer = 0 To Me.Count - 1
                ' An entry counts only when it is Registered and its send mode equals
                ' CountSendMode by case-sensitive ordinal comparison, so Fax is not counted for
                ' fax. Every Registered entry must have non-Nothing SendConfiguration and
                ' AddressInfo.
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    '2172対応
                    'Fax,Scan,Emailがごっちゃになっている
                    If CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                        count += 1
                    End If
                End If
            Next
            Return count
        End Function

        Public Function IsError() As Boolean

            ' Returns True at the first entry in error without looking further; an empty
            ' collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function IsEdited() As Boolean

            ' Stops at the first entry whose own IsEdited reports a change; an empty collection
            ' returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr

            Get
                ' Linear search returning the first entry whose AbbrNo equals key, or Nothing when
                ' none does; key itself must not be Nothing because key.Equals is called on it.
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Item(i).AbbrNo) Then
                        Return Item(i)
                    End If
                Next
                Return Nothing
            End Get

        End Property

        '----------------------------------------------------------------------------
        'Interface関数

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' Fixed tag read through the copy-paste interface; it matches the DataObjectV34 prefix
            ' used by the XML namespaces in this file.
            Return "DataObjectV34"
        End Function

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' The interface entry point hands back the same deep copy that Copy builds.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                                 ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the concrete type is recorded in info; no entries are written into it.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports every stored entry whatever its EditFlag, unlike GetEntryCount, which counts
            ' Registered entries only.
            Return Count
        End Function

        '----------------------------------------------------------------------------
        ' スマートメール対応
        Public Function GetSmimeDataCount() As Integer
            Dim SmimeCount As Integer = 0
            ' An entry counts when its certification data is present and non-empty. AndAlso keeps
            ' Length from being read when the data is Nothing, and For Each casts each list
            ' element to CAbbr.
            For Each CurAbbr As CAbbr In List
                If (Not CurAbbr.SendConfiguration.AddressInfo.CertificationData Is Nothing) AndAlso CurAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    SmimeCount += 1
                End If
            Next
            Return SmimeCount
        End Function

    End Class

    '----------------------------------------------------------------------------
    'Supportã‹3É‰MaxValue

    <XmlType([Namespace] := "DataObjectV34.Device.Address")> _
    Public Class CAddressConfiguration

        '-----------------------------------------------------------------------
        'Public Property
        Private mySupport As String = ""
        ''' <summary>
        ''' CAddressConfiguration keeps a support value, a maximum value and a user-edit value as
        ''' plain strings, all empty by default. Nothing here parses or checks their contents.
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Support As String)
                mySupport = Support
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal MaxValue As String)
                myMaxValue = MaxValue
            End Set
        End Property

        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

        '-----------------------------------------------------------------------
        'Public Method

        Public Function Copy() As CAddressConfiguration

            ' Strings are immutable, so plain assignment gives the copy values that later edits to
            ' this object cannot change.
            Dim objInfo As New CAddressConfiguration

            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

            ' objInfo must not be Nothing because With reads its members directly. Each string is
            ' compared ordinally, and the first difference returns False; a property of Me set to
            ' Nothing would throw at its Equals call.
            With objInfo
                If Not Me.Support.Equals(.Support) Then
                    Return False
                End If
                If Not Me.MaxValue.Equals(.MaxValue) Then
                    Return False
                End If
                If Not Me.UserEdit.Equals(.UserEdit) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '--------------------------------------------------------------------------
    'Supportã‹MaxValue

    <XmlType([Namespace] := "DataObjectV34.Device.Address")> _
    Public Class CCopyConfiguration

        '-----------------------------------------------------------------------
        'Public Property
        Private mySupport As String = ""
        ''' <summary>
        ''' CCopyConfiguration has the same shape as CAddressConfiguration but only the support and
        ''' maximum values, both empty strings by default.
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Support As String)
                mySupport = Support
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal MaxValue As String)
                myMaxValue = MaxValue
            End Set
        End Property

        '-----------------------------------------------------------------------
        'Public Method

        Public Function Copy() As CCopyConfiguration

            Dim objInfo As New CCopyConfiguration

            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

            ' Same rules as the other configuration Equals: objInfo must not be Nothing, and
            ' properties are compared ordinally in turn.
            With objInfo
                If Not Me.Support.Equals(.Support) Then
                    Return False
                End If
                If Not Me.MaxValue.Equals(.MaxValue) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''--------------------------------------------------------------------------
    'å®Œéƒ¨Address
    '  ãƒ‡ãƒã‚¤ã‚¹ã«å'åœ¨ã—ãªã„ãŒãƒ•ã‚¡ã‚¤ãƒ«ã«ã¯å‡ºã™


    <XmlType([Namespace] := "DataObjectV34.Device.Address")> _
    Public Class CDefulatAddressSetting

        '-----------------------------------------------------------------------
        'Public Property
        Private myDefaultScanJob As New CProgramKey
        ''' <summary>
        ''' Each of the three default jobs is created with the object, so all properties start
        ''' non-Nothing unless a caller assigns Nothing.
        ''' </summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey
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
            Set(ByVal value As CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property

        '-----------------------------------------------------------------------
        'Public Method

        Public Function Copy() As CDefulatAddressSetting

            Dim objInfo As New CDefulatAddressSetting

            ' Each nested job is copied through its own Copy, so the new setting shares no job
            ' objects with this one.
            With objInfo
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

            ' Delegates to each nested job's Equals; objInfo and all three jobs on this side must
            ' be non-Nothing.
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then
                    Return False
                End If
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then
                    Return False
                End If
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '--------------------------------------------------------------------------
    'Cascading Group

    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        '製品による差分設定
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the group number is cleared and the flag reset to NotRegistered;
            ' with False the group keeps its number and edit state and only its content below is
            ' reset.
            If _DoInit = True Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            mySendGroup = ""
            ' The number list is replaced by a new object, so a list reference held elsewhere is
            ' not emptied.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome

            ' The licence object is reset in place rather than replaced, so any other holder of
            ' the same reference sees the reset as well.
            myReferLicence.SetDefault()

            ' AddressKind becomes Public here while a freshly constructed object has an empty
            ' AddressKind, so construction alone and SetDefault leave different states.
            myAddressKind = "Public"
            myImageType = Me.IMAGE_ICON
            myIconID = "1"
        End Sub


        'Assignするだけ　判定はConverter
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        '使わないかもしれない　テキスト時？
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Display width used by DispGroupAbbrNo when padding the group number.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Private myGroupAbbrNo As String = ""
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' Derived for display only, so XmlIgnore keeps it out of serialized data.
        ''' </summary>
        <XmlIgnore()> _
        ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' A numeric number is left-padded with zeros, so 7 becomes 007; a longer value
                ' such as 1234 is not cut; a non-numeric or empty number shows as an empty string.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private mySendGroup As String = ""
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        Private myAbbrNoList As New CAbbrNoList
        ''' <summary>
        ''' Each element of the number list is written as an AbbrNo element.
        ''' </summary>
        <XmlArrayItem("AbbrNo")> _
         Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as an entry; any other flag, Deleted
            ' included, does not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Function IsEdited() As Boolean
            ' Modified, Appended and Deleted mark pending changes; Registered alone is unedited,
            ' so a Deleted group is edited but not an entry.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Function IsError() As Boolean
            Select Case myEditFlag
                ' Both error flags count as errors; IsExist combines this result with IsEntry.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Function IsExist() As Boolean
            ' Or evaluates both calls; either an entry or an error state makes the group exist,
            ' while NotRegistered and Deleted do not.
            Return IsEntry() Or IsError()
        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            'スコープ注意
            Select Case mySendGroup
                ' The stored text is matched against the Scan and Fax constants; any other value,
                ' an empty string included, gives DoNotCare.
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan

                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax

                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Both send-group helpers go through WhatIsMySendGroup, so the text-to-type mapping
            ' stays in one place.
            Dim result As CEnumDefine.SendGroupType = WhatIsMySendGroup()
            If result = CEnumDefine.SendGroupType.Scan Then Return True
            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            Dim result As CEnumDefine.SendGroupType = WhatIsMySendGroup()
            If result = CEnumDefine.SendGroupType.Fax Then Return True
            Return False
        End Function

        Private myModel As String = Model_Monochrome
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            'スコープ注意
            Select Case myModel
                ' Monochrome and Color map to their enum members; any other text reaches End
                ' Function with no Return, so the enum's default value comes back.
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome

                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color

            End Select

        End Function

        Private myReferLicence As New CReferLicence
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

        '16MshMVにて追加
        Private myAddressKind As String = ""
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at the IMAGE_ICON constant declared just below; constants are usable regardless
        ''' of declaration order.
        ''' </summary>
        Private myImageType As String = Me.IMAGE_ICON
        ' Const ã‹Assign
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal value As String)
                myImageType = value
            End Set
        End Property

        Private myIconID As String = "1"
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property

        Public Function Copy() As CGroupAbbr

            ' Copies all ten properties, EditFlag included; AbbrNoList and ReferLicence go through
            ' their own Copy, so the clone shares neither object.
            Dim objInfo As New CGroupAbbr

            With objInfo
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy()
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean

            ' Compares nine properties and leaves out EditFlag, so groups differing only in edit
            ' state are equal; objInfo must not be Nothing.
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.SendGroup.Equals(.SendGroup) Then
                    Return False
                End If
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then
                    Return False
                End If
                If Not Me.Model.Equals(.Model) Then
                    Return False
                End If
                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                If Not Me.AddressKind.Equals(.AddressKind) Then
                    Return False
                End If

                If Not Me.ImageType.Equals(.ImageType) Then
                    Return False
                End If
                If Not Me.IconID.Equals(.IconID) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ' =======================================
        ' CSV 項目定義
        ' =======================================
        Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once before the class is first used; the column order here must match the field
        ''' order written by GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
        End Sub
        Public Shared Function GetPackageHeader() As String

            Dim sb As New StringBuilder
            ' Writes every name but the last followed by a tab, then the last bare, giving seven
            ' tab-separated headers with no trailing tab; the shared constructor keeps the list
            ' non-empty.
            For i As Integer = 0 To m_PackageDataName.Count - 1 - 1
                sb.Append(m_PackageDataName(i) + vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return sb.ToString

        End Function

        Public Function GetPackageDataRecord() As String

            Dim sb As New StringBuilder
            sb.Append(GroupAbbrNo + vbTab)
            sb.Append(Name + vbTab)
            ' The SendGroup column always receives the literal Send, not the SendGroup property.
            sb.Append("Send" + vbTab)
            sb.Append(ReferLicence.UseReferLicence + vbTab)
            sb.Append(ReferLicence.ReferGroupNo + vbTab)
            sb.Append(ReferLicence.ReferPossibleLevel + vbTab)

            Dim sb2 As New StringBuilder
            ' Joins the numbers with colons, so 1, 5, 10 give 1:5:10; for an empty list the loop
            ' does nothing and the Count check below keeps index -1 from being read, leaving the
            ' last field empty.
            For i As Integer = 0 To AbbrNoList.Count - 1 - 1
                sb2.Append(AbbrNoList(i) + ":")
            Next
            If (AbbrNoList.Count) > 0 Then
                sb2.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If
            sb.Append(sb2.ToString)

            Return sb.ToString

        End Function

    End Class

    '--------------------------------------------------------------------------
    <XmlType([Namespace] := "DataObjectV34.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        '----------------------------------------------------------------------------
        'Consts


        '登録可能数(2000)
        Public Const COUNT_MAX As Integer = 2000

        '----------------------------------------------------------------------------
        'Override定義

        Default _
            Public Property Item(ByVal index As Integer) As CGroupAbbr

            Get
                ' CGroupAbbrCollection is a typed CollectionBase list of CGroupAbbr. Like the
                ' abbreviation collection, it rejects Nothing items, throws when asked to remove
                ' an item it does not hold, and declares a 2000 limit that none of its methods
                ' check.
                Return CType(Me.List(index), CGroupAbbr)
            End Get

            Set(ByVal value As CGroupAbbr)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (Me.List.Add(CType(value, Object)))
        End Function

        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (Me.List.IndexOf(CType(value, Object)))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            ' List.Contains goes through Object.Equals(Object), which CGroupAbbr does not
            ' override, so only the same instance matches; ContainsKey matches by group number
            ' instead.
            Return Me.List.Contains(value)
        End Function


        '----------------------------------------------------------------------------
        'Public関数

        Public Function Copy() As CGroupAbbrCollection

            ' Deep copy through each group's Copy, keeping order and EditFlag values.
            Dim objClone As New CGroupAbbrCollection()

            '自身を複製
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objClone.Add(Me.Item(i).Copy())
            Next

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            '自身と比較
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            Dim i As Integer
            ' Position-by-position comparison using CGroupAbbr.Equals, which ignores EditFlag, so
            ' collections differing only in edit state compare equal.
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Function GetEntryCount() As Integer

            '登録されているエントリ数を取得
            Dim count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Counts only Registered groups, not the Modified or Appended ones that IsEntry
                ' would accept.
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then count += 1
            Next
            Return count
        End Function

        Public Function IsError() As Boolean


            For i As Integer = 0 To Me.Count - 1
                ' The first group in error ends the scan with True.
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function IsEdited() As Boolean

            For i As Integer = 0 To Me.Count - 1
                ' The first group with Modified, Appended or Deleted ends the scan with True.
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function


        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            If target Is Nothing Then
                Return False
            End If

            ' A group without a number can never match, so Nothing or an empty number returns
            ' False before any scan.
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Group numbers are compared ordinally as text, so 5 and 005 are different keys.
                If target.GroupAbbrNo.Equals(Me(i).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False

        End Function


    End Class

    '----------------------------------------------------------------------------

End Namespace
