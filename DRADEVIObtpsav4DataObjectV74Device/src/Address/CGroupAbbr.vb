' Represents one group entry of the address book: its number, name, reading, language, search key,
' frequently-used flag, send group, member AbbrNo list, edit state, target model, restrictions and
' icon. Copy is deep for the member list and restrictions. Equals compares every field except
' EditFlag. SetDefault resets the entry, optionally keeping its number and edit state. The
' edit-flag helpers sort the entry's state into entry, edited and error sets. GetPackageHeader and
' GetPackageDataRecord export it as one tab-separated line whose columns follow the shared name
' list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address

    <XmlType(TypeName:="GroupAbbr")>
    Public Class CGroupAbbr

#Region "Property"
        '========================================================================
        '   Property region
        '========================================================================
        ' Entry number of group abbreviation. 
        '
        Public Property GroupAbbrNo() As String
            Get
                ' Stored as free text; DispGroupAbbrNo pads it for display only when it is
                ' numeric.
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        Private myGroupAbbrNo As String = ""

            Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String = ""

        ''' <summary>
        ''' Reading method.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(value As String)
                myFurigana = value
            End Set
        End Property
        Private myFurigana As String = String.Empty

        ''' <summary>
        ''' Language.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(value As String)
                myLanguage = value
            End Set
        End Property
        ''' <summary>
        ''' New instances start as "Other"; "Zh_Cn" is the other defined value.
        ''' </summary>
        Private myLanguage As String = Language_Other

        ' Role title for operator search.
        ' 
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Private mySearchKey As String = ""

        ' Frequently used flag. 
        '
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds "On" or "Off"; IsWellUse is the Boolean view of this string.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF


        ' Send method restriction.
        '
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' "Scan" or "Fax" restrict the group to that send method; "" or any other text is read as
        ''' DoNotCare by WhatIsMySendGroup.
        ''' </summary>
        Private mySendGroup As String = ""

        ' An List of Address Book No.
        '
        <XmlArrayItem("AbbrNo")>
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property
        Private myAbbrNoList As New CAbbrNoList()

        ' Edit flag. 
        '
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' A new group starts as NotRegistered, which IsEntry and IsEdited both report as True.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        ' Model url of address abbreviation(Color or Monochrome)
        '
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property
        ''' <summary>
        ''' Expected to be Model_Monochrome or Model_Color; WhatIsMyTargetModel maps only these two.
        ''' </summary>
        Private myModel As String = Model_Monochrome

        ' Method to refer to Restrictions.
        '
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        Private myReferLicence As New CReferLicence()

        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "" on a new instance but becomes "Public" after SetDefault; the export always
        ''' writes "Public".
        ''' </summary>
        Private myAddressKind As String = ""

        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        Private myImageType As String = IMAGE_ICON

        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
        Private myIconID As String = "1"

        ' Constant of target model name.
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Same width as the three-digit padding in DispGroupAbbrNo.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#End Region

#Region "Constructor"
        '========================================================================
        '   Constructor region
        '========================================================================
        ' Constructor default.
        '
#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        ' Method of copy.
        '
        Public Function Copy() As CGroupAbbr
            ' Member list and restrictions get their own copies, and the other fields are
            ' immutable strings or an enum, so the copy shares no mutable state.
            Dim g As CGroupAbbr = New CGroupAbbr()
            g.GroupAbbrNo = GroupAbbrNo
            g.Name = Name
            g.Furigana = Furigana
            g.Language = Language
            g.SearchKey = SearchKey
            g.WellUse = WellUse
            g.EditFlag = EditFlag
            g.SendGroup = SendGroup
            g.AbbrNoList = AbbrNoList.Copy()
            g.Model = Model
            g.ReferLicence = ReferLicence.Copy()
            g.AddressKind = AddressKind
            g.ImageType = ImageType
            g.IconID = IconID
            Return g
        End Function
#End Region

#Region "EqualMethod"
        ' ------------ End of copy method group ---------------------------------

        '==========================================================================
        '   Equal Method region
        '==========================================================================
        ' Method of equals.
        '
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            Dim g As CGroupAbbr
            ' A Nothing argument raises NullReferenceException at the first comparison.
            g = objInfo
            ' Comparisons are ordinal and case-sensitive. EditFlag is not compared, so groups that
            ' differ only in edit state are equal.
            If Not Me.GroupAbbrNo.Equals(g.GroupAbbrNo) Then
                Return False
            End If
            If Not Me.Name.Equals(g.Name) Then
                Return False
            End If
            If Not Me.Furigana.Equals(g.Furigana) Then
                Return False
            End If
            If Not Me.Language.Equals(g.Language) Then
                Return False
            End If
            If Not Me.SearchKey.Equals(g.SearchKey) Then
                Return False
            End If
            If Not Me.WellUse.Equals(g.WellUse) Then
                Return False
            End If
            If Not Me.SendGroup.Equals(g.SendGroup) Then
                Return False
            End If
            If Not Me.AbbrNoList.Equals(g.AbbrNoList) Then
                Return False
            End If
            If Not Me.Model.Equals(g.Model) Then
                Return False
            End If
            If Not Me.ReferLicence.Equals(g.ReferLicence) Then
                Return False
            End If
            If Not Me.AddressKind.Equals(g.AddressKind) Then
                Return False
            End If
            If Not Me.ImageType.Equals(g.ImageType) Then
                Return False
            End If
            If Not Me.IconID.Equals(g.IconID) Then
                Return False
            End If
            g = Nothing
            Return True
        End Function
#End Region

#Region "PublicMethod"
        '==========================================================================
        '   Public Method region
        '==========================================================================
        ' Method of Set default.
        '
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' True also clears the number and marks the group NotRegistered; False keeps the
            ' identity and registration state and clears only the contents.
            If _DoInit Then
                ' Entry number of group abbreviation.
                myGroupAbbrNo = ""
                ' Edit flag. 
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' Frequently used flag. 
            myWellUse = COMMON_OFF

            ' Send method restriction. 
            mySendGroup = ""
            ' An List of Address Book No. 
            myAbbrNoList = New CAbbrNoList()
            ' Model url of address abbreviation(Color or Monochrome). 
            myModel = Model_Monochrome
            ' Method to refer to Restrictions. 
            myReferLicence.SetDefault()

            myAddressKind = "Public"
            'imagetype
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ' Get entry number of group abbreviation for display.
        '
        <XmlIgnore()>
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Format of entry number of group abbreviation.(3Digit) 
                If IsNumeric(Me.myGroupAbbrNo) Then
                    ' Example: "7" becomes "007" and "12" becomes "012", while "1234" stays as is
                    ' because PadLeft never truncates; non-numeric text or "" shows as "".
                    Return Me.myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ' Method of confirm is register or not.
        '   Return value : True;Registere
        '                  False;Not Registered
        Public Function IsEntry() As Boolean
            ' True for NotRegistered, Registered and Deleted; any other flag, such as Edited,
            ' NetworkError or ChildLost, gives False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, _
                    CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' Method of Confirm data is change.
        '   Return value : True;Changed
        '                  False;Not Changed
        Public Function IsEdited() As Boolean
            ' Registered is the only flag of the entry set that is not treated as edited, so a
            ' freshly loaded registered group reports False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' Method of confirm is error.
        '   Return value : True;Error
        '                  False;Normal
        Public Function IsError() As Boolean

            ' Only NetworkError and ChildLost count as errors.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.NetworkError, _
                    CEnumDefine.EEditFlag.ChildLost
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' Method of confirm address abbreviation is exist.
        '   Return value : True;Exists
        '                  False；Not Exist
        Public Function IsExist() As Boolean
            ' Or evaluates both checks; the result is False only for flags outside both sets, such
            ' as Edited.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ' Method of Confirm corresponding MFP Send Method.
        '   Return value : Corresponding MFP Send Method.
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Matching is exact and case-sensitive, so "scan" or "" gives DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ' Method of Confirm to use for SendMethod:Scan or not.
        '   Return value : True;Scan
        '                  False;Other
        Public Function IsSendGroupScan() As Boolean
            ' True only when SendGroup is exactly "Scan".
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ' Method of Confirm to use for SendMethod:Fax or not.
        '   Return value : True;Fax
        '                  False;Other
        Public Function IsSendGroupFax() As Boolean
            ' True only when SendGroup is exactly "Fax".
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ' Method of Confirm Corresponding model.
        '   Return value : Corresponding Model.
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Any other Model value matches no Case, so the function returns the enum's default
            ' zero value.
            Select Case Me.myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' Column names for the export, filled once by the shared constructor. Their order is the
        ''' header order, and GetPackageDataRecord must append values in the same order.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()
        Shared Sub New()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup") 'Scan,Fax
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList") '000:001:002:003
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub

        ''' <summary>
        ''' Names are joined by tabs with no trailing tab. With 14 names the header has 13 tabs, or
        ''' 14 when isVLAN adds the NetworkType column in front.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim head As New System.Text.StringBuilder

            If (isVLAN) Then
                head.Append("NetworkType" & ControlChars.Tab)
            End If

            ' Stops one short so the last name can be appended without a tab; an empty name list
            ' would raise ArgumentOutOfRangeException on the line after this loop.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                head.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            head.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return head.ToString
        End Function

        ''' <summary>
        ''' Writes values in header order. The SendGroup column always carries the literal "Send"
        ''' and the AddressKind column always carries "Public", whatever the properties hold.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim record As New System.Text.StringBuilder

            If (isVLAN) Then
                ' Fills the NetworkType column that GetPackageHeader adds for the same isVLAN
                ' value.
                record.Append("NW2" & ControlChars.Tab)
            End If
            ' Values are written as they are, so a tab inside any field would shift the columns
            ' that follow.
            record.Append(Me.GroupAbbrNo & ControlChars.Tab)
            record.Append(Me.Name & ControlChars.Tab)
            record.Append("Send" & ControlChars.Tab)
            record.Append(Me.ReferLicence.UseReferLicence & ControlChars.Tab)
            record.Append(Me.ReferLicence.ReferGroupNo & ControlChars.Tab)
            record.Append(Me.ReferLicence.ReferPossibleLevel & ControlChars.Tab)
            Dim addrAbbrNo As New System.Text.StringBuilder
            ' Joins member numbers with ":"; for example 000, 001, 002 become "000:001:002", and
            ' an empty list leaves the field empty.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                addrAbbrNo.Append(Me.AbbrNoList.Item(i) & ":")
            Next
            If (Me.AbbrNoList.Count > 0) Then
                addrAbbrNo.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
            End If
            record.Append(addrAbbrNo.ToString)
            record.Append(ControlChars.Tab)
            record.Append("Public" & ControlChars.Tab)
            record.Append(Me.ImageType & ControlChars.Tab)
            ' IconID gets its tab separately, before the remaining columns.
            record.Append(Me.IconID)
            record.Append(ControlChars.Tab)

            record.Append(Me.SearchKey & ControlChars.Tab)
            record.Append(Me.WellUse & ControlChars.Tab)
            record.Append(Me.Furigana & ControlChars.Tab)
            ' Language is the last column and has no trailing tab, matching the header.
            record.Append(Me.Language)

            Return record.ToString
        End Function

        ''' <summary>
        ''' Boolean view of WellUse, excluded from XML so only the string form is serialized.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsWellUse() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is stored back as "Off".
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                ' Only the exact string "On" is True; "on" or any other text reads as False.
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes only the two canonical strings, so a set-then-get round trip is stable.
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
