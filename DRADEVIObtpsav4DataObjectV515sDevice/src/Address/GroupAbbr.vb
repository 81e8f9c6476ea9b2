' Models a group abbreviation, which is a numbered and named group holding a list of abbreviation
' numbers, together with a typed collection of such groups. Each group's EditFlag drives its
' IsEntry, IsEdited, IsError and IsExist answers, and the collection sums or scans those same
' answers across its entries. Copy and Equals reach into the nested CAbbrNoList and CReferLicence
' through their own methods. A shared list of column names, filled once by the shared constructor,
' produces the tab-separated header that must line up field for field with each line
' GetPackageDataRecord writes.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace Address

#Region " CGroupAbbr(データ1件単位のクラス) "

''' <summary>グループ短縮(グループ短縮の1件)のクラス</summary>
<XmlType(TypeName:="GroupAbbr")> Public Class CGroupAbbr

#Region " データ1件単位のクラス "

    ''' <summary>
    ''' Model and SendGroup store these literal texts; WhatIsMyTargetModel and WhatIsMySendGroup
    ''' turn them into enum values only on an exact, case-sensitive match.
    ''' </summary>
    Public Const Model_Monochrome As String = "Monochrome"
    Public Const Model_Color As String = "Color"
    Public Const SEND_GROUP_SCAN As String = "Scan"
    Public Const SEND_GROUP_FAX As String = "Fax"
    Public Const LENGTH_NUMBER As Integer = 3

    '20050301Iconimage
    Public Const IMAGE_NOTSET As String = "NotSet"
    Public Const IMAGE_ICON As String = "Icon"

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

    Private mySendGroup As String = ""
    Public Property SendGroup() As String
        Get
            Return mySendGroup
        End Get
        Set(ByVal value As String)
            mySendGroup = value
        End Set
    End Property

    ''' <summary>
    ''' The XmlArrayItem attribute on the property below serializes each list element under the name
    ''' AbbrNo.
    ''' </summary>
    Private myAbbrNoList As New CAbbrNoList
    <XmlArrayItem("AbbrNo")> Public Property AbbrNoList() As CAbbrNoList
        Get
            Return myAbbrNoList
        End Get
        Set(ByVal value As CAbbrNoList)
            myAbbrNoList = value
        End Set
    End Property

    ''' <summary>
    ''' A new group starts as NotRegistered, so IsEntry, IsEdited and IsError all return False for
    ''' it until the flag changes.
    ''' </summary>
    Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
    Public Property EditFlag() As EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As EEditFlag)
            myEditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' The starting values here (Monochrome model, Icon image type, icon "1") are the same ones
    ''' SetDefault restores; AddressKind is the exception, starting empty but set to "Public" by
    ''' SetDefault.
    ''' </summary>
    Private myModel As String = Model_Monochrome
    Public Property Model() As String
        Get
            Return myModel
        End Get
        Set(ByVal value As String)
            myModel = value
        End Set
    End Property

    Private myReferLicence As New CReferLicence
    Public Property ReferLicence() As CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal value As CReferLicence)
            myReferLicence = value
        End Set
    End Property

    Private myAddressKind As String = ""
    Public Property AddressKind() As String
        Get
            Return myAddressKind
        End Get
        Set(ByVal value As String)
            myAddressKind = value
        End Set
    End Property

    '20050301Iconimage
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

#Region " クラス基本メソッド "

    ''' <summary>
    ''' Strings and EditFlag are assigned directly, while the abbreviation list and the licence get
    ''' whatever their own Copy methods return.
    ''' </summary>
    Public Function Copy() As CGroupAbbr

        Dim oInstance As New CGroupAbbr
        With oInstance

            .GroupAbbrNo = Me.GroupAbbrNo
            .Name = Me.Name
            .EditFlag = Me.EditFlag

            .SendGroup = Me.SendGroup

            .AbbrNoList = Me.AbbrNoList.Copy()


            .Model = Me.Model
            .ReferLicence = Me.ReferLicence.Copy()
            .AddressKind = Me.AddressKind

            '20050301Iconimage
            .ImageType = Me.ImageType
            .IconID = Me.IconID
        End With
        Return oInstance

    End Function


    ''' <summary>
    ''' EditFlag is not compared, so two groups with the same data but different edit states count
    ''' as equal. The check stops at the first field that differs, and objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
        With objInfo

            If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
            If Not Me.Name.Equals(.Name) Then Return False
            If Not Me.SendGroup.Equals(.SendGroup) Then Return False
            If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False

            If Not Me.Model.Equals(.Model) Then Return False
            If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
            If Not Me.AddressKind.Equals(.AddressKind) Then Return False
            '20050301Iconimage
            If Not Me.ImageType.Equals(.ImageType) Then Return False
            If Not Me.IconID.Equals(.IconID) Then Return False

        End With
        Return True
    End Function

    ''' <summary>
    ''' With _DoInit True the group number is cleared and EditFlag goes back to NotRegistered. With
    ''' False both are kept and only the content fields are reset, which leaves the group's identity
    ''' and edit state in place.
    ''' </summary>
    Public Sub SetDefault(ByVal _DoInit As Boolean)

        '------------------------- グループ短縮No関連
        If _DoInit Then
            myGroupAbbrNo = ""                         ' グループ短縮No
            myEditFlag = EEditFlag.NotRegistered          ' 編集フラグ
        End If
        myName = ""                                ' グループ名称
        mySendGroup = ""

        ' A new list object replaces the old one, so a caller still holding the previous
        ' AbbrNoList reference no longer sees this group's list.
        myAbbrNoList = New CAbbrNoList

        myModel = Model_Monochrome

        ' The licence is reset in place through its own SetDefault rather than replaced, unlike
        ' the abbreviation list above.
        myReferLicence.SetDefault()

        myAddressKind = "Public"

        '20050301Iconimage
        Me.ImageType = IMAGE_ICON
        Me.IconID = "1"

    End Sub

#End Region

#Region " 付加的な公開プロパティ "
    ''' <summary>
    ''' Numeric text is padded to three digits: "7" gives "007", and "1234" stays "1234" because
    ''' PadLeft never truncates. Any non-numeric number gives an empty result, and XmlIgnore keeps
    ''' this property out of the serialized data.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property DispGroupAbbrNo() As String
        Get
            If IsNumeric(Me.myGroupAbbrNo) Then
                Return Me.myGroupAbbrNo.PadLeft(3, "0"c)
            End If
            Return ""
        End Get
    End Property


#End Region

#Region " 状態諸問合せメソッド "

    ''' <summary>
    ''' Flags without a Case, such as OnError, fall through the Select, and the Function then
    ''' returns Boolean's default, False.
    ''' </summary>
    Public Function IsEntry() As Boolean
        Select Case Me.myEditFlag
            Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Modified
                Return True

            Case EEditFlag.NotRegistered, EEditFlag.Deleted
                Return False
        End Select
    End Function


    Public Function IsEdited() As Boolean
        Select Case Me.myEditFlag
            Case EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' OnError and OnErrorDuplicate are the only flags that count as errors.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case Me.myEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True for a group that is either a live entry or in error. Or evaluates both calls, which is
    ''' harmless because neither has side effects.
    ''' </summary>
    Public Function IsExist() As Boolean
        Return IsEntry() Or IsError()
    End Function


    ''' <summary>
    ''' Any SendGroup text other than the two constants, including different letter case, maps to
    ''' DoNotCare.
    ''' </summary>
    Public Function WhatIsMySendGroup() As SendGroupType
        Select Case Me.mySendGroup
            Case SEND_GROUP_SCAN

                Return SendGroupType.Scan
            Case SEND_GROUP_FAX

                Return SendGroupType.Fax
        End Select
        Return SendGroupType.DoNotCare
    End Function


    Public Function IsSendGroupScan() As Boolean
        If WhatIsMySendGroup() = SendGroupType.Scan Then Return True
        Return False
    End Function

    Public Function IsSendGroupFax() As Boolean
        If WhatIsMySendGroup() = SendGroupType.Fax Then Return True
        Return False
    End Function

    ''' <summary>
    ''' A Model text that matches neither constant hits no Case, so the function returns the enum's
    ''' zero value.
    ''' </summary>
    Public Function WhatIsMyTargetModel() As TargetModelType
        Select Case Me.myModel
            Case Model_Monochrome
                Return TargetModelType.Monochrome
            Case Model_Color
                Return TargetModelType.Color


        End Select
    End Function
#End Region


    ''' <summary>
    ''' Column names of the package format, shared by every instance; their order is the column
    ''' order.
    ''' </summary>
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Runs once, before the type's shared members are first used. The ten names added here must
    ''' stay in the same order as the fields appended by GetPackageDataRecord.
    ''' </summary>
    Shared Sub New()

        m_PackageDataName.Add("GroupNo")
        m_PackageDataName.Add("Name")
        m_PackageDataName.Add("SendGroup")                'ok
        m_PackageDataName.Add("UseReferLicence")         'ok
        m_PackageDataName.Add("ReferGroupNo")            'ok
        m_PackageDataName.Add("ReferPossibleLevel")      'ok
        m_PackageDataName.Add("AbbrNoList")            'ok
        m_PackageDataName.Add("AddressKind")
        '20050301Iconimage
        m_PackageDataName.Add("ImageType")
        m_PackageDataName.Add("IconID")

    End Sub

    ''' <summary>
    ''' Every name except the last is followed by a tab, so the header has no trailing separator;
    ''' this needs at least one name, and ten are present.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim sBuf As New System.Text.StringBuilder
        For i As Integer = 0 To m_PackageDataName.Count - 2
            sBuf.Append(m_PackageDataName(i) + vbTab)
        Next
        sBuf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return sBuf.ToString
    End Function

    ''' <summary>
    ''' Writes ten tab-separated fields in header order; the third column is always the literal
    ''' "Send".
    ''' </summary>
    Public Function GetPackageDataRecord() As String

        Dim sBuf As New System.Text.StringBuilder
        sBuf.Append(Me.GroupAbbrNo + vbTab)               'GroupNo
        sBuf.Append(Me.Name + vbTab)

        sBuf.Append("Send" + vbTab)

        sBuf.Append(Me.ReferLicence.UseReferLicence + vbTab)
        sBuf.Append(Me.ReferLicence.ReferGroupNo + vbTab)
        sBuf.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)


        ' Abbreviation numbers are joined with colons, so items 1, 5 and 12 become "1:5:12". An
        ' empty list writes nothing there but still adds its tab, keeping the record at ten
        ' columns.
        Dim sBufT As New System.Text.StringBuilder
        For i As Integer = 0 To Me.AbbrNoList.Count - 2
            sBufT.Append(Me.AbbrNoList(i) + ":")
        Next
        If Me.AbbrNoList.Count > 0 Then
            sBufT.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
        End If

        sBuf.Append(sBufT.ToString)
        sBuf.Append(vbTab)

        sBuf.Append(Me.AddressKind + vbTab)
        '20050301Iconimage
        sBuf.Append(Me.ImageType + vbTab)
        sBuf.Append(Me.IconID)

        Return sBuf.ToString

    End Function
End Class

#End Region

#Region " CGroupAbbrコレクションクラス "

''' <summary>
''' A typed, ordered list of CGroupAbbr over CollectionBase, working like the program-key
''' collection: Copy, order-sensitive Equals, edit-state summaries and a duplicate check on the
''' group number.
''' </summary>
<XmlType(Namespace:="DataObjectV515s.Device.Address")> Public Class CGroupAbbrCollection
    Inherits CollectionBase

    ''' <summary>
    ''' A declared limit of 2000 groups; no method here compares Count against it.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal value As CGroupAbbr)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CGroupAbbr) As Integer
        ' Returns the new item's zero-based index; CollectionBase refuses Nothing but accepts
        ' duplicates.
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

    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Each group's Copy is added in the same order, giving a new list object with the same Count.
    ''' </summary>
    Public Function Copy() As CGroupAbbrCollection
        Dim oInstance As New CGroupAbbrCollection
        For index As Integer = 0 To Me.Count - 1
            oInstance.Add(Me.Item(index).Copy())
        Next
        Return oInstance
    End Function

    ''' <summary>
    ''' Nothing gives False. A different Count gives False, and so does the first index where the
    ''' other entry's Equals fails, so order matters.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For index As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Counts only Registered groups; three groups flagged Registered, Modified, Registered give 2.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim iCount As Integer = 0
        For index As Integer = 0 To Me.Count - 1
            If Me.Item(index).EditFlag = EEditFlag.Registered Then
                iCount += 1
            End If
        Next
        Return iCount
    End Function

    ''' <summary>
    ''' Returns True at the first group in error; an empty collection gives False.
    ''' </summary>
    Public Function IsError() As Boolean
        For index As Integer = 0 To Me.Count - 1
            If Me.Item(index).IsError() Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        For index As Integer = 0 To Me.Count - 1
            If Me.Item(index).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function

#Region " プロパティ制約を受ける部分の実装 "

    ''' <summary>
    ''' A target with no number is treated as not present; otherwise groups match on GroupAbbrNo
    ''' alone, compared case-sensitively, so a different object with the same number counts as
    ''' present.
    ''' </summary>
    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

        If target Is Nothing Then Return False
        If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
        For index As Integer = 0 To Me.Count - 1
            If (target.GroupAbbrNo.Equals(Me.Item(index).GroupAbbrNo)) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

End Class

#End Region

End Namespace
