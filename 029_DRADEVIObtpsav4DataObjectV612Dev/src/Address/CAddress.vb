' Holds the device address-book data objects: a collection of abbreviated-number entries, group
' entries with their collection, and small configuration and default-job records. Each class
' follows one pattern: Copy builds a new instance by copying scalar fields and calling Copy on
' nested objects, and Equals compares field by field, returning False at the first difference. The
' two collections only pass index, add and search calls to the CollectionBase list, and they
' answer count, error and edit questions by asking each element in turn, mostly through its
' EditFlag. CGroupAbbr can also write itself as one tab-separated record whose column order
' matches the header built from the shared name list in its static constructor.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace Address

''' <summary>
''' Typed list of CAbbr entries built on CollectionBase; every accessor casts or passes values
''' through the inner List, so items keep their insertion order.
''' </summary>
<System.Serializable()> _
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address")> _
Public Class CAbbrCollection
    Inherits CollectionBase
    Implements v2.DataObject.ICopyPastable

#Region "Constant"
    ''' <summary>
    ''' Declared upper bound on entries; nothing in this class checks it when adding or inserting.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000
#End Region
#Region "Methods"

    ''' <summary>
    ''' The cast in the getter fails if the slot holds an object that is not a CAbbr; an index
    ''' outside 0 to Count - 1 throws from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            Return CType(List(index), CAbbr)
        End Get
        Set(ByVal Value As CAbbr)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CAbbr) As Integer
        ' Returns the position the list assigned, which is Count - 1 after the call for a simple
        ' append.
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAbbr)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAbbr) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Builds a new collection by calling Copy on each element, so the result holds separate
    ''' element objects in the same order rather than shared references.
    ''' </summary>
    Public Function Copy() As CAbbrCollection
        Dim objCopy As New CAbbrCollection
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy())
        Next
        Return objCopy
    End Function

    ''' <summary>
    ''' Equality depends on order: two collections holding the same entries in a different order
    ''' compare as unequal. A Nothing argument gives False rather than an exception.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If

        ' Comparing counts first lets collections of different lengths fail before any element is
        ' compared, and keeps the index loop below within range for both sides.
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Indicates the number of data registered in the list.
    ''' </summary>
    ''' <returns>Number of list data</returns>
    ''' <remarks></remarks>
    Public Function GetEntryCount() As Integer
        ' Counts only entries whose flag is exactly Registered, so Modified or Appended entries
        ' are left out; DataCount, by contrast, returns every stored item.
        Dim count As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                count = count + 1
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' Indicates the number of data registered in the list.
    ''' </summary>
    ''' <param name="CountSendMode">Sending count for specified mode</param>
    ''' <returns>The number of list data by sendmode</returns>
    ''' <remarks></remarks>
    Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
        ' A Nothing or empty mode returns 0 at once, which also keeps the Equals call below from
        ' running on Nothing. For example, with three Registered entries whose send modes are "A",
        ' "B" and "A", passing "A" returns 2; the match is an exact, case-sensitive string
        ' compare.
        If CountSendMode Is Nothing OrElse String.Empty.Equals(CountSendMode) Then
            Return 0
        End If
        Dim count As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered _
            AndAlso CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                count = count + 1
            End If
        Next
        Return count
    End Function

    Public Function IsError() As Boolean
        ' Stops at the first element that reports an error, so the result is True if any entry is
        ' in an error state and False for an empty collection.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        ' Same early-exit scan as IsError, asking each element whether it has been edited.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "IndexedProperty"

    ''' <summary>
    ''' Returns the Abbreviate No.
    ''' </summary>
    ''' <param name="key">Abbreviate No.</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
        Get
            ' Linear search by AbbrNo that returns the first match, or Nothing when no entry
            ' matches. The key must not be Nothing, because Equals is called on it.
            For i As Integer = 0 To Me.Count - 1
                If key.Equals(Me.Item(i).AbbrNo) Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Get
    End Property

#End Region

#Region "Clone"
    Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
        ' Returns a fixed string that identifies this data-object set through the copy-paste
        ' interface.
        Return "DataObjectV612"
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Cloning gives the same element-by-element copy that Copy produces.
        Return Copy()
    End Function

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Records only the runtime type in the serialization info and writes no member data.
        info.SetType(Me.GetType())
    End Sub

    Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
        ' Raw number of stored items, whatever their edit state.
        Return MyBase.Count
    End Function
    ''' <summary>
    ''' Indicates the total number of S/MIME data.
    ''' </summary>
    ''' <returns>S/MIME data count.</returns>
    ''' <remarks></remarks>
    Public Function GetSmimeDataCount() As Integer
        ' Goes through every stored item whatever its EditFlag. An entry counts once if either
        ' certificate source holds at least one element; the ElseIf stops an entry from counting
        ' twice when both are filled. Each item must be a CAbbr with SendConfiguration and
        ' AddressInfo set, because the loop reaches through them without checks.
        Dim address As CAbbr
        Dim count As Integer = 0
        For Each address In Me.List
            If Not address.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso address.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                count += 1
            ElseIf Not address.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso address.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                count += 1
            End If
        Next
        Return count
    End Function
#End Region
End Class


''' <summary>
''' Three string settings that start as empty strings; Copy and Equals treat them the same way.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address")> _
Public Class CAddressConfiguration
    Public Property Support() As String = ""
    Public Property MaxValue() As String = ""
    Public Property UserEdit() As String = ""

    Public Function Copy() As CAddressConfiguration
        Dim objCopy As New CAddressConfiguration

        With objCopy
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares the three strings with ordinal Equals. The argument and this instance's properties
    ''' must not be Nothing, because they are used without checks.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

        With objInfo
            If (Me.Support.Equals(.Support) = False) Then
                Return (False)
            End If
            If (Me.MaxValue.Equals(.MaxValue) = False) Then
                Return (False)
            End If
            If (Me.UserEdit.Equals(.UserEdit) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function
End Class

''' <summary>
''' Two-field version of the configuration record above, with the same Copy and Equals rules.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address")> _
Public Class CCopyConfiguration
    Public Property Support() As String = ""
    Public Property MaxValue() As String = ""

    Public Function Copy() As CCopyConfiguration
        Dim objCopy As New CCopyConfiguration

        With objCopy
            .Support = Me.Support
            .MaxValue = Me.MaxValue
        End With
        Return objCopy
    End Function

    Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

        With objInfo
            If (Me.Support.Equals(.Support) = False) Then
                Return (False)
            End If
            If (Me.MaxValue.Equals(.MaxValue) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function
End Class

''' <summary>
''' Holds the default scan, fax and send jobs; each property starts with its own new instance, so
''' the nested objects are never Nothing unless they are assigned that way.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address")> _
Public Class CDefulatAddressSetting
    Public Property DefaultScanJob() As CProgramKey = New CProgramKey

    Public Property DefaultFaxJob() As CProgramKey = New CProgramKey

    Public Property DefaultSendJob() As Parameter.CSendJobInf = New Parameter.CSendJobInf

    ''' <summary>
    ''' Copies each nested job through its own Copy, so the copy shares no job object with the
    ''' source.
    ''' </summary>
    Public Function Copy() As CDefulatAddressSetting
        Dim objCopy As New CDefulatAddressSetting

        With objCopy
            .DefaultScanJob = Me.DefaultScanJob.Copy()
            .DefaultFaxJob = Me.DefaultFaxJob.Copy()
            .DefaultSendJob = Me.DefaultSendJob.Copy()
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Passes each job comparison to the nested object's Equals; objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

        With objInfo
            If (Me.DefaultScanJob.Equals(.DefaultScanJob) = False) Then
                Return (False)
            End If
            If (Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False) Then
                Return (False)
            End If
            If (Me.DefaultSendJob.Equals(.DefaultSendJob) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function
End Class

''' <summary>
''' A group entry in the address book: the group key, display fields, a list of member abbreviation
''' numbers, licence reference data and an EditFlag that tracks its registration and editing state.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
Public Class CGroupAbbr

#Region "Constants"
    Public Const Model_Monochrome As String = "Monochrome"
    Public Const Model_Color As String = "Color"

    Public Const SEND_GROUP_SCAN As String = "Scan"
    Public Const SEND_GROUP_FAX As String = "Fax"

    ''' <summary>
    ''' Width that DispGroupAbbrNo pads numeric group numbers to.
    ''' </summary>
    Public Const LENGTH_NUMBER As Integer = 3
    Public Const IMAGE_NOTSET As String = "NotSet"
    Public Const IMAGE_ICON As String = "Icon"

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Const Language_Zh_Cn As String = "Zh_Cn"
    Public Const Language_Other As String = "Other"
#End Region

    Public Property GroupAbbrNo() As String = ""
    Public Property Name() As String = ""
    Public Property Furigana As String = String.Empty
    ''' <summary>
    ''' New instances start with Language_Other, WellUse Off, a Monochrome model, an Icon image and
    ''' icon "1", the same values SetDefault assigns.
    ''' </summary>
    Public Property Language As String = Language_Other
    Public Property SearchKey As String = ""
    Public Property WellUse() As String = COMMON_OFF
    Public Property SendGroup() As String = ""
    <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
    Public Property AbbrNoList() As Parameter.CAbbrNoList = New Parameter.CAbbrNoList
    Public Property EditFlag() As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    Public Property Model() As String = Model_Monochrome
    Public Property ReferLicence() As Parameter.CReferLicence = New Parameter.CReferLicence
    Public Property AddressKind() As String = ""            '使用しない（parameterあずかり）（2010/12/22）
    Public Property ImageType() As String = IMAGE_ICON
    Public Property IconID() As String = "1"

    ''' <summary>
    ''' Strings are copied by assignment, while AbbrNoList and ReferLicence are duplicated through
    ''' their own Copy, so editing the copy's member list leaves the original unchanged.
    ''' </summary>
    Public Function Copy() As CGroupAbbr
        Dim objCopy As New CGroupAbbr

        With objCopy
            .GroupAbbrNo = Me.GroupAbbrNo
            .Name = Me.Name
            .Furigana = Me.Furigana
            .Language = Me.Language
            .SearchKey = Me.SearchKey
            .WellUse = Me.WellUse
            .EditFlag = Me.EditFlag
            .SendGroup = Me.SendGroup
            .AbbrNoList = Me.AbbrNoList.Copy()
            .Model = Me.Model
            .ReferLicence = Me.ReferLicence.Copy
            .AddressKind = Me.AddressKind
            .ImageType = Me.ImageType
            .IconID = Me.IconID
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares every field except EditFlag, so two entries that differ only in edit state are
    ''' equal. objInfo and all of this instance's string fields must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean

        With objInfo
            If (Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False) Then
                Return (False)
            End If
            If (Me.Name.Equals(.Name) = False) Then
                Return (False)
            End If
            If (Me.Furigana.Equals(.Furigana) = False) Then
                Return (False)
            End If
            If (Me.Language.Equals(.Language) = False) Then
                Return (False)
            End If
            If (Me.SearchKey.Equals(.SearchKey) = False) Then
                Return (False)
            End If
            If (Me.WellUse.Equals(.WellUse) = False) Then
                Return (False)
            End If
            If (Me.SendGroup.Equals(.SendGroup) = False) Then
                Return (False)
            End If
            If (Me.AbbrNoList.Equals(.AbbrNoList) = False) Then
                Return (False)
            End If
            If (Me.Model.Equals(.Model) = False) Then
                Return (False)
            End If
            If (Me.ReferLicence.Equals(.ReferLicence) = False) Then
                Return (False)
            End If
            If (Me.AddressKind.Equals(.AddressKind) = False) Then
                Return (False)
            End If
            If (Me.ImageType.Equals(.ImageType) = False) Then
                Return (False)
            End If
            If (Me.IconID.Equals(.IconID) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

    ''' <summary>
    ''' Passing False keeps the group number and EditFlag and clears only the content fields;
    ''' passing True resets the identity too. AbbrNoList gets a new instance, while ReferLicence is
    ''' reset in place. AddressKind becomes "Public" here, whereas a new instance starts with "", so
    ''' a defaulted entry and a fresh one are not Equal.
    ''' </summary>
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        If _DoInit = True Then
            Me.GroupAbbrNo = ""
            Me.EditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If
        Me.Name = ""
        Me.Furigana = String.Empty
        Me.Language = Language_Other
        Me.SearchKey = ""
        Me.WellUse = COMMON_OFF
        Me.SendGroup = ""
        Me.AbbrNoList = New Parameter.CAbbrNoList
        Me.Model = Model_Monochrome
        Me.ReferLicence.SetDefault()
        Me.AddressKind = "Public"           '使用しない（parameterあずかり）（2010/12/22）
        Me.ImageType = IMAGE_ICON
        Me.IconID = "1"
    End Sub

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispGroupAbbrNo() As String
        Get
            ' Pads numeric keys with leading zeros to three characters: "7" becomes "007", and
            ' "1234" stays as it is. A non-numeric or empty key gives an empty string.
            If IsNumeric(Me.GroupAbbrNo) Then
                Return (Me.GroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c))
            End If
            Return ("")
        End Get
    End Property

    Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as present entries; any other flag, including
        ' values not listed here, falls through to False.
        Select Case Me.EditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Registered
                Return (True)
            Case CEnumDefine.EEditFlag.Deleted, _
                 CEnumDefine.EEditFlag.NotRegistered, _
                 CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return (False)
        End Select
        Return (False)
    End Function

    Public Function IsEdited() As Boolean
        ' Only the pending-change states Modified, Appended and Deleted count as edited;
        ' Registered does not.
        Select Case Me.EditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted
                Return (True)
            Case CEnumDefine.EEditFlag.NotRegistered, _
                 CEnumDefine.EEditFlag.Registered, _
                 CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return (False)
        End Select
        Return (False)
    End Function

    Public Function IsError() As Boolean
        ' Both error states report True; every other value reports False.
        Select Case Me.EditFlag
            Case CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return (True)
            Case CEnumDefine.EEditFlag.NotRegistered, _
                 CEnumDefine.EEditFlag.Registered, _
                 CEnumDefine.EEditFlag.Deleted, _
                 CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended
                Return (False)
        End Select
        Return (False)
    End Function

    ''' <summary>
    ''' Returns the existense of data item
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExist() As Boolean
        ' True for any entry that is present or in an error state. The non-short-circuit Or
        ' evaluates both calls, which has no side effects here.
        Return Me.IsEntry Or Me.IsError
    End Function

    ''' <summary>
    ''' Returns to SendGroup
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
        ' The exact strings "Scan" and "Fax" map to their enum values; anything else, including an
        ' empty string, maps to DoNotCare.
        Select Case (Me.SendGroup)
            Case SEND_GROUP_SCAN
                Return CEnumDefine.SendGroupType.Scan
            Case SEND_GROUP_FAX
                Return CEnumDefine.SendGroupType.Fax
            Case Else
                Return CEnumDefine.SendGroupType.DoNotCare
        End Select
    End Function

    Public Function IsSendGroupScan() As Boolean
        Return Me.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan
    End Function

    Public Function IsSendGroupFax() As Boolean
        Return Me.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax
    End Function

    ''' <summary>
    ''' Returns to model
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
        ' Model strings other than the two constants return the enum's default zero value, held in
        ' an uninitialized local.
        Select Case (Me.Model)
            Case Model_Monochrome
                Return CEnumDefine.TargetModelType.Monochrome
            Case Model_Color
                Return CEnumDefine.TargetModelType.Color
            Case Else
                Dim result As CEnumDefine.TargetModelType
                Return result
        End Select
    End Function

    ''' <summary>
    ''' Column names for the package header, shared by every instance and filled once by the static
    ''' constructor; their order must match the fields written by GetPackageDataRecord.
    ''' </summary>
    Private Shared m_PackageDataName As StringCollection

    ''' <summary>
    ''' Adds the 14 column names in the order the record writer emits them; reordering either list
    ''' alone would misalign the columns.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New StringCollection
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
    ''' Joins the names with tab characters and adds no tab after the last. With 14 names the loop
    ''' appends entries 0 to 12 with tabs, then entry 13 alone. The list must not be empty, or the
    ''' final index is -1.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim result As New StringBuilder()
        For i As Integer = 0 To m_PackageDataName.Count - 2
            result.Append(m_PackageDataName(i) + Chr(9))
        Next i
        result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return result.ToString
    End Function

    ''' <summary>
    ''' Writes 14 tab-separated columns in header order. Member numbers are joined with colons into
    ''' one column, so a list of "001", "005" and "010" gives "001:005:010", and an empty list gives
    ''' an empty column. The SendGroup and AddressKind columns hold fixed text instead of the
    ''' entry's values, and the record ends after Language with no trailing tab.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim result As New StringBuilder()
        result.Append(Me.GroupAbbrNo + Chr(9))
        result.Append(Me.Name + Chr(9))
        'Automateには設定する項目「Send」が設定されていないため、Send固定値を出力する
        result.Append("Send" + Chr(9))
        result.Append(Me.ReferLicence.UseReferLicence + Chr(9))
        result.Append(Me.ReferLicence.ReferGroupNo + Chr(9))
        result.Append(Me.ReferLicence.ReferPossibleLevel + Chr(9))
        Dim abbrNoListBuff As New StringBuilder
        For i As Integer = 0 To Me.AbbrNoList.Count - 2
            abbrNoListBuff.Append(Me.AbbrNoList.Item(i) + ":")
        Next
        ' The guard stops an empty list from reading index -1 when appending the last member.
        If Me.AbbrNoList.Count > 0 Then
            abbrNoListBuff.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
        End If
        result.Append(abbrNoListBuff.ToString)
        result.Append(Chr(9))
        'Automateには設定する項目「AddressKind」が設定されていないため、Public固定値を出力する
        result.Append("Public" + Chr(9))
        result.Append(Me.ImageType + Chr(9))
        result.Append(Me.IconID)
        result.Append(Chr(9))
        result.Append(Me.SearchKey + Chr(9))
        result.Append(Me.WellUse + Chr(9))
        result.Append(Me.Furigana + Chr(9))
        result.Append(Me.Language)
        Return result.ToString
    End Function

    ''' <summary>
    ''' Boolean view of WellUse that XML serialization skips. Reading it writes Off into a Nothing
    ''' or empty WellUse as a side effect, and only the exact string "On" reads as True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsWellUse() As Boolean
        Get
            If String.IsNullOrEmpty(Me.WellUse) Then
                Me.WellUse = COMMON_OFF
            End If
            If Me.WellUse.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.WellUse = COMMON_ON
            Else
                Me.WellUse = COMMON_OFF
            End If
        End Set
    End Property
End Class


''' <summary>
''' Typed list of group entries with the same pass-through and per-element checks as the
''' abbreviation collection, plus a lookup by group number.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address")> _
Public Class CGroupAbbrCollection
    Inherits CollectionBase

#Region "Constant"
    ''' <summary>
    ''' Declared upper bound; Add and Insert here do not check it.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000
#End Region
#Region "Methods"

    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal Value As CGroupAbbr)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Return (MyBase.List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        Return (MyBase.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CGroupAbbr)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return (MyBase.List.Contains(value))
    End Function

    ''' <summary>
    ''' Calls each element's Copy in order, so the result shares no element objects with the source.
    ''' </summary>
    Public Function Copy() As CGroupAbbrCollection
        Dim objCopy As New CGroupAbbrCollection
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy())
        Next
        Return objCopy
    End Function

    ''' <summary>
    ''' Element-by-element comparison in order; a Nothing argument or a different count returns
    ''' False before any element is compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Indicates the number of data registered in the list.
    ''' </summary>
    ''' <returns>Number of list data</returns>
    ''' <remarks></remarks>
    Public Function GetEntryCount() As Integer
        ' Counts only entries flagged exactly Registered.
        Dim count As Integer = 0
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                count = count + 1
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' Returns True as soon as any element is in an error state; an empty collection gives False.
    ''' </summary>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        ' Returns True as soon as any element reports a pending edit.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Exist"

    ''' <summary>
    '''[内部用]
    ''' </summary>
    ''' <param name="target"></param>
    ''' <returns></returns>
    ''' <remarks>2010/12/23 Issue:N09543 読み込み時にデータ存在チェックのためのメソッドを追加 </remarks>
    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
        ' Unlike Contains, which looks for the same object, this matches by group number alone, so
        ' a separate object with an existing key is still found. A Nothing target or an empty key
        ' is never reported as present.
        If target Is Nothing Then
            Return (False)
        End If

        If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
            Return (False)
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Stored entries whose GroupAbbrNo is Nothing simply do not match, because Equals is
            ' called on the target's key, not on the stored one.
            If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then
                Return True
            End If
        Next
        Return (False)
    End Function

#End Region
End Class

End Namespace
