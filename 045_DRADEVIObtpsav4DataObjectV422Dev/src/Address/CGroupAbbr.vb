' Models one group entry in an address book: a group number, a name, a send group, the member
' abbreviation numbers, a licence reference and a display icon, plus an edit flag that tracks its
' registration state. The flag drives IsEntry, IsEdited, IsError and IsExist, which the owning
' collection polls entry by entry. Copy and SetDefault cover all fields, but Equals leaves out the
' edit flag. For bulk export, GetPackageHeader and GetPackageDataRecord produce tab-separated text
' whose columns follow one fixed order.
Imports System.Text
Imports System.Xml.Serialization
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter


Namespace Address
''' <summary>
''' Serialized to XML under the type name GroupAbbr.
''' </summary>
<XmlType(TypeName := "GroupAbbr")> _
Public Class CGroupAbbr
    Private myGroupAbbrNo As String = ""
    Private myName As String = ""
    Private mySendGroup As String = ""
    ''' <summary>
    ''' Members are stored by abbreviation number only, not as abbreviation objects.
    ''' </summary>
    Private myAbbrNoList As New CAbbrNoList
    ''' <summary>
    ''' New instances start unregistered, so IsEntry and IsExist return False until the flag
    ''' changes.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    Private myModel As String = Model_Monochrome
    Private myReferLicence As New CReferLicence
    Private myAddressKind As String = ""
    Private myImageType As String = IMAGE_ICON
    Private myIconID As String = "1"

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
    Public Property SendGroup() As String
        Get
            Return mySendGroup
        End Get
        Set(ByVal Value As String)
            mySendGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Each list item is written to XML as an AbbrNo element.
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

    Public Const Model_Monochrome As String = "Monochrome"
    Public Const Model_Color As String = "Color"
    Public Const SEND_GROUP_SCAN As String = "Scan"
    Public Const SEND_GROUP_FAX As String = "Fax"

    Public Property ReferLicence() As CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As CReferLicence)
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

    Public Function Copy() As CGroupAbbr
        Dim retInfo As New CGroupAbbr
        With retInfo
            .GroupAbbrNo = Me.GroupAbbrNo
            .Name = Me.Name
            'Supported by Design
            .EditFlag = Me.EditFlag
            .SendGroup = Me.SendGroup
            ' AbbrNoList and ReferLicence are copied through their own Copy so the new group owns
            ' separate objects; the other fields are strings or the enum and need no deep copy.
            .AbbrNoList = Me.AbbrNoList.Copy
            .Model = Me.Model
            .ReferLicence = Me.ReferLicence.Copy
            .AddressKind = Me.AddressKind
            .ImageType = Me.ImageType
            .IconID = Me.IconID
        End With
        Return retInfo

    End Function

    ''' <summary>
    ''' Compares every content field except EditFlag, so the same group before and after editing
    ''' still counts as equal; the argument must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
        With objInfo
            If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then
                Return False
            End If
            If Me.Name.Equals(.Name) = False Then
                Return False
            End If
            'Supported by Design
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
    ''' <summary>
    ''' With _DoInit True the group number and edit flag are also cleared; with False the group
    ''' keeps its identity and state and only its content is reset. AddressKind becomes "Public"
    ''' here, whereas a newly constructed instance holds an empty string.
    ''' </summary>
    Public Sub SetDefault(ByVal _DoInit As Boolean)

        If _DoInit = True Then
            Me.myGroupAbbrNo = ""
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If

        Me.myName = ""
        Me.mySendGroup = ""
        ' The member list is replaced by a new object while ReferLicence is reset in place, so a
        ' reference to the old list held elsewhere keeps its old numbers.
        Me.myAbbrNoList = New CAbbrNoList
        Me.myModel = Model_Monochrome
        Me.myReferLicence.SetDefault()
        Me.myAddressKind = "Public"
        Me.myImageType = IMAGE_ICON
        Me.myIconID = "1"

    End Sub

    Public Const LENGTH_NUMBER As Integer = 3

    <XmlIgnore()> _
    Public ReadOnly Property DispGroupAbbrNo() As String
        Get
            ' A numeric number is left-padded with zeros to three characters, so "7" becomes "007"
            ' and "1234" stays "1234"; a non-numeric or empty number displays as an empty string.
            If IsNumeric(myGroupAbbrNo) = True Then
                Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, CChar("0"))
            Else
                Return ""
            End If
        End Get
    End Property

    Public Function IsEntry() As Boolean

        ' Modified, Appended and Registered count as present; Deleted, NotRegistered and both
        ' error flags do not.
        Select Case myEditFlag

            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Registered
                Return True

            Case CEnumDefine.EEditFlag.Deleted, _
                 CEnumDefine.EEditFlag.NotRegistered
                Return False

            Case Else
                Return False

        End Select

    End Function

    Public Function IsEdited() As Boolean

        ' Deleted counts as edited here, although IsEntry treats it as absent; Registered alone is
        ' not an edit.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function IsExist() As Boolean

        ' True for any present state or either error state; Or evaluates both calls, and neither
        ' call changes state.
        Return (IsEntry() Or IsError())

    End Function

    Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
        ' Only the exact values of SEND_GROUP_SCAN and SEND_GROUP_FAX map to a group; any other
        ' text, including the empty default, gives DoNotCare.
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
        If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsSendGroupFax() As Boolean
        If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType

        Select Case myModel
            Case Model_Monochrome
                Return CEnumDefine.TargetModelType.Monochrome
            Case Model_Color
                Return CEnumDefine.TargetModelType.Color
        End Select


    End Function

    Public Const IMAGE_NOTSET As String = "NotSet"
    Public Const IMAGE_ICON As String = "Icon"

    ''' <summary>
    ''' Column names of the export format, filled once by the shared constructor; their order must
    ''' match the fields that GetPackageDataRecord writes.
    ''' </summary>
    Private Shared m_PackageDataName As New StringCollection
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

    End Sub

    ''' <summary>
    ''' Joins the names with tabs and no trailing tab: every name except the last is followed by a
    ''' tab. This relies on the list holding at least one name, and the shared constructor adds ten.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim retString As New StringBuilder
        For num As Integer = 0 To m_PackageDataName.Count - 2
            retString.Append(m_PackageDataName.Item(num) + vbTab)
        Next
        retString.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
        Return retString.ToString
    End Function


    Public Function GetPackageDataRecord() As String

        Dim retValue As New StringBuilder

        retValue.Append(Me.GroupAbbrNo + vbTab)
        retValue.Append(Me.Name + vbTab)
        ' The SendGroup column always carries the literal "Send", not this group's own SendGroup
        ' value.
        retValue.Append("Send" + vbTab)

        retValue.Append(Me.ReferLicence.UseReferLicence + vbTab)
        retValue.Append(Me.ReferLicence.ReferGroupNo + vbTab)
        retValue.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)

        Dim retAbbr As New StringBuilder
        ' Member numbers are joined with colons, so 1, 5 and 9 give "1:5:9"; the Count check below
        ' leaves the column empty for an empty list instead of reading index -1.
        For num As Integer = 0 To Me.AbbrNoList.Count - 2
            retAbbr.Append(Me.AbbrNoList.Item(num) + ":")
        Next
        If Me.abbrnolist.Count > 0 Then
            retAbbr.Append(Me.AbbrNoList.Item(Me.abbrnolist.Count - 1))
        End If
        retValue.Append(retAbbr.ToString)
        retValue.Append(vbTab)

        ' AddressKind is likewise written as the literal "Public", whatever the field holds.
        retValue.Append("Public" + vbTab)
        retValue.Append(Me.ImageType + vbTab)
        ' IconID closes the record without a tab, matching the header's ten columns and nine
        ' separators.
        retValue.Append(Me.IconID)

        Return retValue.ToString

    End Function


End Class
End Namespace
