' Models one address group: a numbered, named entry that lists member numbers in AbbrNoList, with
' display, search and licence settings held mostly as fixed string codes, and an EditFlag giving
' its edit state. The Is* predicates and the WhatIs* methods turn the edit flag and the string
' codes into yes/no answers and enum values. GetPackageHeader and GetPackageDataRecord write a
' tab-separated header and a matching row whose columns follow one shared name list.
' CGroupAbbrCollection keeps groups in a typed list with copying, ordered comparison, counting of
' registered groups and lookup by group number.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports System.Text

Namespace Address

    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region " Constant "
        ''' <summary>
        ''' String codes stored in Model, SendGroup, ImageType, WellUse and Language. The WhatIs*
        ''' methods and IsWellUse compare against them exactly and case-sensitively.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' The width DispGroupAbbrNo pads to with leading zeros. "7" becomes "007", while "1234"
        ''' stays "1234" because PadLeft never shortens a string.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#End Region

#Region " Member "
        Private myGroupAbbrNo As String = ""
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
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

        Private myFurigana As String = String.Empty
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(value As String)
                myFurigana = value
            End Set
        End Property

        Private myLanguage As String = Language_Other
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(value As String)
                myLanguage = value
            End Set
        End Property

        Private mySearchKey As String = ""
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as the On/Off string for serialization; IsWellUse reads and writes it as a Boolean.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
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

        Private myAbbrNoList As New Parameter.CAbbrNoList
        ''' <summary>
        ''' Each list entry is written as an AbbrNo XML element inside the array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As Parameter.CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as NotRegistered. IsEntry, IsEdited and IsError each test it against a different
        ''' set of states, and SetDefault resets it only when asked to.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Private myModel As String = Model_Monochrome
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        Private myReferLicence As New Parameter.CReferLicence
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty here, but SetDefault sets it to "Public", so a new instance and a reset one
        ''' differ in this field.
        ''' </summary>
        Private myAddressKind As String = ""
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        Private myImageType As String = IMAGE_ICON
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

#End Region

#Region " Constructor in Instance "
        Public Sub New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' Strings are copied as references, which is harmless because String is immutable.
        ''' AbbrNoList and ReferLicence take their own Copy results rather than the same child
        ''' references.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim objNew As New CGroupAbbr
            objNew.GroupAbbrNo = Me.GroupAbbrNo
            objNew.Name = Me.Name
            objNew.Furigana = Me.Furigana
            objNew.Language = Me.Language
            objNew.SearchKey = Me.SearchKey
            objNew.WellUse = Me.WellUse
            objNew.EditFlag = Me.EditFlag
            objNew.SendGroup = Me.SendGroup
            objNew.AbbrNoList = Me.AbbrNoList.Copy
            objNew.Model = Me.Model
            objNew.ReferLicence = Me.ReferLicence.Copy
            objNew.AddressKind = Me.AddressKind
            objNew.ImageType = Me.ImageType
            objNew.IconID = Me.IconID

            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Compares every field except EditFlag, so two groups that differ only in edit state are
        ''' equal. objInfo and this group's string fields must not be Nothing, since they are read
        ''' and Equals is called on them directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Furigana.Equals(.Furigana) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
                If Me.SearchKey.Equals(.SearchKey) = False Then
                    Return False
                End If
                If Me.WellUse.Equals(.WellUse) = False Then
                    Return False
                End If
                If Me.SendGroup.Equals(.SendGroup) = False Then
                    Return False
                End If
                If Me.AbbrNoList.Equals(.AbbrNoList) = False Then
                    Return False
                End If
                If Me.Model.Equals(.Model) = False Then
                    Return False
                End If
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                If Me.AddressKind.Equals(.AddressKind) = False Then
                    Return False
                End If
                If Me.ImageType.Equals(.ImageType) = False Then
                    Return False
                End If
                If Me.IconID.Equals(.IconID) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

#Region " SetDefault "
        ''' <summary>
        ''' アドレス帳の初期値を設定します
        ''' </summary>
        ''' <param name="_DoInit">True:管理No を初期化します／False:管理No, EditFlag を初期化せず保持します</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the group number and EditFlag survive the reset and only the
            ' content fields return to their defaults.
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
            ' The member list is replaced by a new object, whereas ReferLicence is reset in place.
            ' Code still holding the old AbbrNoList keeps its entries, while code holding
            ' ReferLicence sees the reset.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub
#End Region

#Region " Getter / Setter "
        ''' <summary>
        ''' A derived display value, left out of XML serialization. Non-numeric or empty numbers
        ''' display as an empty string, and numeric ones are zero-padded to LENGTH_NUMBER.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region " IsEntry, IsEdited, IsError, IsReceiveAddress, IsExist "
        ''' <summary>
        ''' True for the states Registered, Deleted and Updated; Added and NotRegistered give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Updated

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for Added, Deleted and Updated; Registered gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Added, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Updated

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True only for the two failure states, DeletedError and UpdatedError.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.DeletedError, _
                    CEnumDefine.EEditFlag.UpdatedError

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both sides. For example, an Added group is neither an entry nor an
            ' error, so it returns False.
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region " WhatIsMySendGroup "
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Exact, case-sensitive match on the stored code. An empty string or any other value
            ' maps to DoNotCare.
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
            Return Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan
        End Function
        Public Function IsSendGroupFax() As Boolean
            Return Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax
        End Function
#End Region

#Region " WhatIsMyTargetModel "
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' There is no Case Else, so any other string falls off the end and the function
            ' returns the enum's default (zero) value.
            Select Case myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function
#End Region

#Region " Package  "
        ''' <summary>
        ''' Column names for the package export, in the same order in which GetPackageDataRecord
        ''' appends its values. The shared constructor fills the list once, before the class is
        ''' first used.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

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
        ''' Joins the names with tabs and appends the last one separately, so the line has no
        ''' trailing tab. The result is 14 columns, or 15 when isVLAN is True and the NetworkType
        ''' column leads.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional isVLAN As Boolean = False) As String
            Dim header As New StringBuilder
            If isVLAN = True Then
                header.Append("NetworkType" & vbTab)
            End If
            For i As Integer = 0 To m_PackageDataName.Count - 2 ' 自分自身
                header.Append(m_PackageDataName(i) & vbTab)
            Next
            header.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return header.ToString
        End Function

        Public Function GetPackageDataRecord(Optional isVLAN As Boolean = False) As String
            Dim record As New StringBuilder
            If isVLAN = True Then
                ' Fixed value for the NetworkType column, matching the header built with isVLAN
                ' True.
                record.Append("NW2" & vbTab)
            End If
            record.Append(Me.GroupAbbrNo & vbTab)
            record.Append(Me.Name & vbTab)
            ' The SendGroup column always gets "Send", not the SendGroup property. Likewise, the
            ' AddressKind column further on always gets "Public".
            record.Append("Send" & vbTab)
            record.Append(Me.ReferLicence.UseReferLicence & vbTab)
            record.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            record.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)
            Dim abbrNoList As New StringBuilder
            ' Joins member numbers with colons and no trailing colon, so a list of 1, 5, 12 gives
            ' "1:5:12". An empty list gives an empty field, and the following tab keeps the later
            ' columns aligned.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2 ' 自分自身
                abbrNoList.Append(Me.AbbrNoList(i) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                abbrNoList.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            record.Append(abbrNoList.ToString)
            record.Append(vbTab)
            record.Append("Public" & vbTab)
            record.Append(Me.ImageType & vbTab)
            record.Append(Me.IconID)
            record.Append(vbTab)
            record.Append(Me.SearchKey & vbTab)
            record.Append(Me.WellUse & vbTab)
            record.Append(Me.Furigana & vbTab)
            ' Language closes the record without a tab, matching the header's last column.
            record.Append(Me.Language)
            Return record.ToString
        End Function
#End Region


        ''' <summary>
        ''' Boolean view of WellUse, ignored by XML serialization. The getter turns a Nothing or
        ''' empty WellUse into "Off" and stores it; after that, only an exact "On" reads as True.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsWellUse() As Boolean
            Get
                If String.IsNullOrEmpty(myWellUse) Then myWellUse = COMMON_OFF
                Return myWellUse.Equals(COMMON_ON)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' アドレスグループ
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase
        Public Const COUNT_MAX As Integer = 2000

#Region " Default (Indexer) "
        ''' <summary>
        ''' Typed access over CollectionBase's inner list. The cast assumes only CGroupAbbr items
        ''' are stored, and an index outside 0 to Count-1 throws.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property
#End Region

#Region " add(Add) "
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function
#End Region

#Region " IndexOf "
        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CGroupAbbr does not
        ''' override (its Equals is an overload), so they match by reference. ContainsKey matches by
        ''' group number instead.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function
#End Region

#Region " Insert "
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub
#End Region

#Region " Remove "
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub
#End Region

#Region " Contains "
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region " Copy "
        ''' <summary>
        ''' Builds a new collection from each group's Copy result, in the same order.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim objNew As New CGroupAbbrCollection()
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1
                objNew.Add(Me(intLoop).Copy())
            Next
            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Order-sensitive: the group at each index here is compared with the group at the same
        ''' index there. Nothing or a different count gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1
                If objInfo(intLoop).Equals(Me(intLoop)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region " GetEntryCount "
        ''' <summary>
        ''' Counts only groups whose EditFlag is exactly Registered.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim countEntry As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    countEntry = countEntry + 1
                End If
            Next
            Return countEntry
        End Function

#End Region

#Region " IsError "

        ''' <summary>
        ''' Returns True at the first group in an error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim lngLoop As Long
            For lngLoop = 0 To Me.Count - 1
                If Me(lngLoop).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region 'IsError

#Region " IsEdited "
        ''' <summary>
        ''' Returns True at the first group with a pending edit; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim lngLoop As Long
            For lngLoop = 0 To Me.Count - 1
                If Me(lngLoop).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region 'IsEdited

#Region " ContainsKey "
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            If target Is Nothing Then Return False
            ' A target without a group number never matches, so two unnumbered groups are never
            ' reported as sharing a key.
            If (target.GroupAbbrNo Is Nothing) OrElse (target.GroupAbbrNo.Equals("")) Then Return False

            Dim lngLoop As Long
            For lngLoop = 0 To Me.Count - 1
                ' Case-sensitive comparison of group numbers. Stored groups whose number is
                ' Nothing simply fail to match.
                If target.GroupAbbrNo.Equals(Me(lngLoop).GroupAbbrNo) = True Then Return True
            Next

            Return False
        End Function
#End Region 'ContainsKey

    End Class

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
