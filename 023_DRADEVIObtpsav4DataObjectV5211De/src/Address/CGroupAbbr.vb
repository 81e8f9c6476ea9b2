' Models one address group record, with its fields held as strings the way they appear in XML,
' plus a typed collection of such records. Status questions (entry, edited, error, exists) are all
' answered from EditFlag, while the SendGroup, Model and WellUse strings are mapped to enums or a
' Boolean through the constants declared at the top. Each record can be copied, compared field by
' field and written as one tab-separated export line, whose header comes from a shared list that
' the shared constructor fills once. The collection wraps CollectionBase and builds its deep copy,
' equality and status checks from the per-record methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter

Namespace Address
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        ''' <summary>
        ''' Values stored in Model and mapped to the target model enum by WhatIsMyTargetModel.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width to which DispGroupAbbrNo left-pads a numeric group number with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'Language、Local情報
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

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

        Private myFurigana As String = String.Empty
        ''' <summary>
        ''' Xml上面的furigana
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        Private myLanguage As String = Language_Other
        ''' <summary>
        ''' Xml上面的Language
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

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
        ''' Stored as the string "On" or "Off"; IsWellUse gives the Boolean view of it.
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
        ''' <summary>
        ''' Scan or Fax
        ''' </summary>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a list whose elements are named AbbrNo; Copy gives the copy its own list
        ''' through the list's Copy rather than sharing this one.
        ''' </summary>
        Private myAbbrNoList As New CAbbrNoList
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' New records start as NotRegistered, which none of IsEntry, IsEdited or IsError count.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Monochrome or Color
        ''' </summary>
        Private myModel As String = Model_Monochrome
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' Xml上面的AddressKind
        ''' </summary>
        Private myAddressKind As String = ""
        ''' <summary>
        ''' A new instance starts with an empty AddressKind, whereas SetDefault sets it to "Public".
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Xml上面的ImageType
        ''' </summary>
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
        ''' Xml上面的IconID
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

        ''' <summary>
        ''' Resets the content to the values a new instance gets, except that AddressKind becomes
        ''' "Public"; the group number and EditFlag are reset only when _DoInit is True, so passing
        ''' False clears the content but keeps the record's number and status.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' A fresh list replaces the old one, so a caller still holding the previous list is no
            ' longer looking at this record's list.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            myAddressKind = "Public"
            myImageType = CGroupAbbr.IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' Check the Entry status from EditFlag. 
        ''' </summary>
        ''' <returns>
        ''' Return True; EditFlag=Modified,Appended,Registered
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            Select Case Me.EditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' Check the edited status from DBFlag. 
        ''' </summary>
        ''' <returns>
        ''' Return True; DBFlag=Modified,Appended,Deleted
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case Me.EditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Check the Conflict & Duplicate status
        ''' </summary>
        ''' <returns>
        ''' Return True; EditFlag=OnError,OnErrorDuplicate
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case Me.EditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for the three entry states and the two error states, so Deleted and NotRegistered
        ''' records do not exist by this test; Or evaluates both checks, which has no side effects
        ''' here.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>
        ''' Maps the stored string by matching the SEND_GROUP constants; an empty or unrecognised
        ''' value, such as the "" of a new record, gives DoNotCare.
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

        ''' <summary>
        ''' This and IsSendGroupFax both go through WhatIsMySendGroup, so any value other than
        ''' "Scan" or "Fax" makes both return False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' A new record's "Monochrome" maps to Monochrome; an unrecognised string returns Nothing,
        ''' which becomes the enum's zero value rather than a distinct marker.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Select Case Me.myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Copies all thirteen properties, including EditFlag, and gives the copy its own
        ''' abbreviation list through that list's Copy; the strings are shared, but they are
        ''' immutable.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim wNewLoginInf As New CGroupAbbr
            With wNewLoginInf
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
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return wNewLoginInf
        End Function

        ''' <summary>
        ''' Compares twelve properties in order with ordinal String.Equals and the list's own
        ''' Equals; EditFlag is not compared, so two records that differ only in status are equal.
        ''' objInfo must not be Nothing, and Object.Equals does not reach this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Not (Me.GroupAbbrNo.Equals(.GroupAbbrNo)) Then Return False
                If Not (Me.Name.Equals(.Name)) Then Return False
                If Not (Me.Furigana.Equals(.Furigana)) Then Return False
                If Not (Me.Language.Equals(.Language)) Then Return False
                If Not (Me.SearchKey.Equals(.SearchKey)) Then Return False
                If Not (Me.WellUse.Equals(.WellUse)) Then Return False
                If Not (Me.SendGroup.Equals(.SendGroup)) Then Return False
                If Not (Me.AbbrNoList.Equals(.AbbrNoList)) Then Return False
                If Not (Me.Model.Equals(.Model)) Then Return False
                If Not (Me.AddressKind.Equals(.AddressKind)) Then Return False
                If Not (Me.ImageType.Equals(.ImageType)) Then Return False
                If Not (Me.IconID.Equals(.IconID)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Excluded from XML. A numeric number is padded to three characters, so "7" gives "007"
        ''' and "42" gives "042"; a longer value such as "1234" is left as it is, and a non-numeric
        ''' or empty number gives "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' for Temp/Package Export.
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection
        ''' <summary>
        ''' Runs once before the type is first used and fixes the order of the export header columns
        ''' that GetPackageHeader reads.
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
        ''' for Temp/Package Export.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim buf As New System.Text.StringBuilder
            ' Appends every name but the last with a trailing tab and then the last one alone, so
            ' the 14 names give 13 tabs and no trailing separator; the list is filled by the
            ' shared constructor, so Count - 1 is a valid index.
            For ii As Integer = 0 To m_PackageDataName.Count - 2
                buf.Append(m_PackageDataName.Item(ii) & vbTab)
            Next
            buf.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return buf.ToString
        End Function

        ''' <summary>
        ''' for Temp/Package Export.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim buf As New System.Text.StringBuilder

            ' Fields go out in this order: number, name, the literal "Send", the abbreviation
            ' numbers, the literal "Public", image type, icon ID, search key, WellUse, furigana
            ' and language, separated by tabs with none after the last.
            buf.Append(Me.GroupAbbrNo & vbTab)
            buf.Append(Me.Name & vbTab)
            buf.Append("Send" & vbTab)      'For now, "Send" is set here.
            Dim buf2 As New System.Text.StringBuilder
            ' Joins the list entries with colons, so entries 3, 15 and 27 give "3:15:27"; for zero
            ' or one entry this loop does not run.
            For ii As Integer = 0 To Me.AbbrNoList.Count - 2
                buf2.Append(Me.AbbrNoList.Item(ii) & ":")
            Next
            ' The guard keeps an empty list from reading index -1 and leaves that field empty
            ' between its two tabs.
            If (AbbrNoList.Count > 0) Then
                buf2.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
            End If
            buf.Append(buf2.ToString)
            buf.Append(vbTab)
            buf.Append("Public" & vbTab)    'For now, "Public" is set here.
            buf.Append(Me.ImageType & vbTab)
            buf.Append(Me.IconID)
            buf.Append(vbTab)
            buf.Append(Me.SearchKey & vbTab)
            buf.Append(Me.WellUse & vbTab)
            buf.Append(Me.Furigana & vbTab)
            buf.Append(Me.Language)

            Return buf.ToString
        End Function

        ''' <summary>
        ''' Excluded from XML, so only the WellUse string is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading the property also stores "Off" when WellUse is Nothing or empty.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If

                ' Only the exact, case-sensitive "On" reads as True, so any other text, "on" for
                ' example, reads as False.
                If (myWellUse.Equals(COMMON_ON)) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed list of group records; the typed members below cast to and from the untyped list that
    ''' CollectionBase holds.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        Public Const COUNT_MAX As Integer = 2000

#Region " Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Methods"

        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the base list, which compares with
        ''' Object.Equals; CGroupAbbr only overloads Equals, so these match the same instance and
        ''' not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each record is copied through CGroupAbbr.Copy, so the new collection shares no records
        ''' with this one.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim wNewCollection As New CGroupAbbrCollection
            For i As Integer = 0 To Count - 1
                wNewCollection.Add(Item(i).Copy)
            Next
            Return wNewCollection
        End Function

        ''' <summary>
        ''' Order matters: items are compared index by index with the record Equals, which ignores
        ''' EditFlag; Nothing or a different count returns False without looking at any item.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then
                Return False
            Else
                For ii As Integer = 0 To Count - 1
                    If Not (objInfo.Item(ii).Equals(Item(ii))) Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Get Entry Count. (Check the Entry status from EditFlag.)
        ''' </summary>
        ''' <returns>
        ''' EditFlag=Registered count
        ''' </returns>
        Function GetEntryCount() As Integer
            ' Counts only Registered, which is narrower than IsEntry, so Modified and Appended
            ' records are left out.
            Dim wCount As Integer = 0
            For ii As Integer = 0 To Count - 1
                If Item(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    wCount += 1
                End If
            Next
            Return wCount
        End Function

        Function IsError() As Boolean
            ' Returns True at the first record in an error state; an empty collection gives False.
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        Function IsEdited() As Boolean
            ' Returns True at the first edited record; an empty collection gives False.
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Target Group is exist or not.
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' Matches by GroupAbbrNo alone using ordinal String.Equals, so "7" and "007" are
            ' different keys; a Nothing target, or one whose number is Nothing or empty, is never
            ' found.
            If target Is Nothing Then Return False
            If target.GroupAbbrNo Is Nothing Then Return False

            If target.GroupAbbrNo.Equals("") Then Return False

            For ii As Integer = 0 To Count - 1
                If target.GroupAbbrNo.Equals(Item(ii).GroupAbbrNo) Then Return True
            Next

            Return False

        End Function
#End Region

    End Class
End Namespace
