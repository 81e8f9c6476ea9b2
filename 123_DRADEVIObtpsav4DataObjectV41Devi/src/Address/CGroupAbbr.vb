' Models a group address book entry that gathers abbreviation numbers under one group number,
' together with a name, send group, colour model, reference licence, address kind and icon, plus
' an EditFlag that records its edit state. Copy and Equals work field by field, and the number
' list and licence are copied and compared through their own methods. The Is* methods classify the
' entry from EditFlag alone. The shared column list and GetPackageDataRecord produce matching
' tab-separated header and data lines for a package registration file. CGroupAbbrCollection keeps
' these entries in order, and its queries and its ContainsKey lookup rely on each entry's EditFlag
' and GroupAbbrNo.
Option Explicit On
Option Strict On

Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter

Namespace Address
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region "Constant"
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Minimum digit width that DispGroupAbbrNo uses when it pads the group number with leading
        ''' zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
#End Region

#Region "Constructor and Initilize"
        ''' <summary>
        ''' Starts as an unregistered, monochrome, icon-type group with icon 1 and an empty number
        ''' list; every string is non-null so Equals can call into it, and AddressKind starts empty.
        ''' </summary>
        Public Sub New()
            myGroupAbbrNo = ""
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList()

            myEditFlag = EEditFlag.NotRegistered

            myModel = Model_Monochrome
            myReferLicence = New CReferLicence
            myAddressKind = ""

            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' EditFlag is carried over, and AbbrNoList and ReferLicence are copied through their own
        ''' Copy methods, so the new group shares neither object.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim objInfo As New CGroupAbbr()
            With objInfo
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                .AbbrNoList = AbbrNoList.Copy()
                .Model = Model
                .ReferLicence = ReferLicence.Copy()
                .AddressKind = AddressKind
                .ImageType = ImageType
                .IconID = IconID
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' EditFlag is not compared, so the same group in the Registered and Modified states counts
        ''' as equal; the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Not (GroupAbbrNo.Equals(.GroupAbbrNo)) Then Return False
                If Not (Name.Equals(.Name)) Then Return False
                If Not (SendGroup.Equals(.SendGroup)) Then Return False
                If Not (AbbrNoList.Equals(.AbbrNoList)) Then Return False
                If Not (Model.Equals(.Model)) Then Return False
                If Not (ReferLicence.Equals(.ReferLicence)) Then Return False
                If Not (AddressKind.Equals(.AddressKind)) Then Return False

                If Not (ImageType.Equals(.ImageType)) Then Return False
                If Not (IconID.Equals(.IconID)) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit False, the group number and EditFlag are kept, so only the content is
        ''' cleared and the entry keeps its number and edit state; with True, the group also becomes
        ''' unregistered with an empty number. AbbrNoList is replaced by a new list, but
        ''' ReferLicence is reset in place, so another holder of the old licence object sees the
        ''' reset while a holder of the old list does not. Unlike the constructor, this sets
        ''' AddressKind to Public.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit) Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' Derived display form, left out of XML: a numeric number shorter than LENGTH_NUMBER is
        ''' zero-padded, so 7 gives 007 and 1234 stays 1234, while a non-numeric value such as A1
        ''' gives an empty string.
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

#Region "Property"

        Private myGroupAbbrNo As String
        Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        Private myName As String
        Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private mySendGroup As String
        Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        Private myAbbrNoList As CAbbrNoList
        ''' <summary>
        ''' Each element of the list is written to XML as an AbbrNo element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        Private myEditFlag As EEditFlag
        Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Private myModel As String
        Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        Private myReferLicence As CReferLicence
        Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

        Private myAddressKind As String
        Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        Private myImageType As String
        Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal value As String)
                myImageType = value
            End Set
        End Property

        Private myIconID As String
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' True for Modified, Appended and Registered; Deleted, NotRegistered and both error flags
        ''' give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else 'EEditFlag.Deleted
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True only for the states that differ from the stored data: Modified, Appended or
        ''' Deleted.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else 'EEditFlag.Registered, EEditFlag.NotRegistered
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Uses Or, so IsEntry and IsError both always run; a group exists when it is a live entry
        ''' or is in error, so NotRegistered and Deleted groups do not exist.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Matches the exact strings Scan and Fax, case-sensitively; any other value, including an
        ''' empty SendGroup, maps to DoNotCare, so IsSendGroupScan and IsSendGroupFax both give
        ''' False for it.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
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


        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function

#End Region

#Region " Package File Using "
        ' アドレス帳エントリのパッケージファイル登録情報を保持する
        Private Shared m_PackageDataName As StringCollection


        ''' <summary>
        ''' Runs once before the type is first used and fills in the column names; their order must
        ''' stay in step with the field order that GetPackageDataRecord writes, because header and
        ''' records are matched by position.
        ''' </summary>
        Shared Sub New()
            ' パッケージ登録ファイル出力に利用
            m_PackageDataName = New StringCollection()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
        End Sub


        ''' <summary>
        ''' Joins the names with tabs and adds the last one without a trailing tab, which gives
        ''' seven tab-separated columns; this needs the list to hold at least one name, which the
        ''' shared constructor provides.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim strbuf As New Text.StringBuilder()

            For i As Integer = 0 To m_PackageDataName.Count - 2
                strbuf.Append(m_PackageDataName(i) & vbTab)
            Next
            strbuf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return (strbuf.ToString())
        End Function


        ''' <summary>
        ''' Writes the fields in header order, each followed by a tab, with AbbrNoList as the last
        ''' column and no trailing tab.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim strbuf As New Text.StringBuilder()

            strbuf.Append(GroupAbbrNo & vbTab)
            strbuf.Append(Name & vbTab)
            strbuf.Append("Send" & vbTab)
            strbuf.Append(ReferLicence.UseReferLicence & vbTab)
            strbuf.Append(ReferLicence.ReferGroupNo & vbTab)
            strbuf.Append(ReferLicence.ReferPossibleLevel & vbTab)

            ' The number list becomes one colon-separated column: numbers 1, 5 and 9 give 1:5:9, a
            ' single number gives just that number, and an empty list leaves the column empty.
            Dim numZone As New Text.StringBuilder()

            For i As Integer = 0 To AbbrNoList.Count - 2
                numZone.Append(AbbrNoList(i) & ":")
            Next

            If (AbbrNoList.Count > 0) Then
                numZone.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If

            strbuf.Append(numZone.ToString())
            Return (strbuf.ToString())
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Ordered, typed list of CGroupAbbr entries with the same copy, comparison, count and state
    ''' queries as the abbreviation list, plus a lookup by group number.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

        Public Const COUNT_MAX As Integer = 2000

        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal value As CGroupAbbr)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the untyped list, which matches by reference
        ''' because the Equals overload on CGroupAbbr does not override Object.Equals; ContainsKey
        ''' tests by group number instead.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy: each group is copied in the same order with CGroupAbbr.Copy, which keeps its
        ''' EditFlag.
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            Dim objInfo As New CGroupAbbrCollection()

            For i As Integer = 0 To Count - 1
                objInfo.Add(Me(i).Copy())
            Next i

            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive, element-wise comparison that ignores each group's EditFlag, because
        ''' CGroupAbbr.Equals does.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not (objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next i
            Return True
        End Function

        ''' <summary>
        ''' Counts only groups whose EditFlag is exactly Registered.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim EntryCount As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    EntryCount += 1
                End If
            Next i
            Return EntryCount
        End Function

        ''' <summary>
        ''' Returns True at the first group in error; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsError() Then
                    Return True
                End If
            Next i
            Return False
        End Function
        ''' <summary>
        ''' Returns True at the first edited group; an empty collection gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next i
            Return False
        End Function
        '-----------------------------------------------------------------------------------
        ' 概要    : 引数に指定された適合をしている 項目が既に存在するか
        ' 引数    : (CGroupAbbr) target
        ' Return  : (bool) True/False
        '-----------------------------------------------------------------------------------
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            ' A Nothing target, or one whose number is Nothing or empty, returns False without
            ' searching, so groups that have no number yet never match each other.
            If target Is Nothing Then
                Return False

            ElseIf target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False

            Else
                ' Group numbers are compared ordinally, so 7 and 007 are different keys; returns
                ' True at the first match.
                For CntIndex As Integer = 0 To (Count - 1)
                    If target.GroupAbbrNo.Equals(Me.Item(CntIndex).GroupAbbrNo) Then
                        Return True
                    End If
                Next CntIndex

                Return False
            End If
        End Function

    End Class

End Namespace
