' One group address entry: its number, name, send group, the list of member abbreviation numbers,
' an edit flag, a target model, licence settings, a kind and an icon choice. The edit flag drives
' IsEntry, IsEdited, IsError and IsExist, which sort entries into registered, changed and failed
' states. The string fields SendGroup and Model are mapped to enum values by exact match against
' the class constants. A shared list of column names, filled once by the shared constructor, gives
' GetPackageHeader its tab-separated header line. GetPackageDataRecord writes one matching
' tab-separated row for this entry, with the member numbers joined by colons in the last column.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace Address
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr
        'class CGroupAbbr

#Region "クラス内定数"
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Width that DispGroupAbbrNo left-pads numeric group numbers to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

#End Region

#Region " property definitions "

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

        Private mySendGroup As String = ""
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an array whose elements are each named AbbrNo.
        ''' </summary>
        Private myAbbrNoList As New Address.Parameter.CAbbrNoList
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Address.Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Address.Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' A new entry starts as NotRegistered, so IsEntry, IsEdited and IsError are all False
        ''' until the flag is changed.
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

        Private myModel As String = Model_Monochrome
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        Private myReferLicence As New Address.Parameter.CReferLicence
        Public Property ReferLicence() As Address.Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Address.Parameter.CReferLicence)
                myReferLicence = Value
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

        Private myImageType As String = IMAGE_ICON
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        Private myIconID As String = "1"
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

#End Region

#Region " method definitions "
        ''' <summary>
        ''' constructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim NewInfo As New CGroupAbbr
            With NewInfo
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                ' The member list and licence settings are copied through their own Copy methods,
                ' so the two entries do not share those objects.
                .AbbrNoList = AbbrNoList.copy
                .Model = Model
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind
                .ImageType = ImageType
                .IconID = IconID
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' EditFlag is not compared, so two entries that differ only in edit state are equal; a
            ' Nothing argument throws, and the checks stop at the first case-sensitive mismatch.
            With objInfo
                If GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If SendGroup.Equals(.SendGroup) = False Then Return False
                If AbbrNoList.Equals(.AbbrNoList) = False Then Return False
                If Model.Equals(.Model) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                If AddressKind.Equals(.AddressKind) = False Then Return False
                If ImageType.Equals(.ImageType) = False Then Return False
                If IconID.Equals(.IconID) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Passing True also clears the group number and edit flag; passing False resets the
        ''' content but keeps the entry's number and state.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            mySendGroup = ""
            ' The member list is replaced with a new empty one, so code still holding the old list
            ' no longer sees this entry's members, while the licence below is reset in place.
            myAbbrNoList = New Address.Parameter.CAbbrNoList
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            ' After a reset the kind is "Public", unlike a newly constructed entry, whose kind
            ' starts empty.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"

        End Sub
#End Region

        ''' <summary>
        ''' 表示用グループアドレス番号
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' A numeric number is zero-padded to three characters, so "7" gives "007" and
                ' "1234" stays "1234"; a non-numeric or empty number shows as "".
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(CInt(LENGTH_NUMBER), CChar("0"))
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Deleted entries are not counted as present, while Modified, Appended and Registered ones
        ''' are.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Registered alone is not an edit; only pending Modified, Appended or Deleted states are.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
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
        ''' Or does not short-circuit, so both checks always run; True for any entry state or error
        ''' state.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function

        Public Function WhatIsMySendGroup() As SendGroupType
            ' The match is exact and case-sensitive, so "scan" or "" give DoNotCare.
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
            If WhatIsMySendGroup() = SendGroupType.Scan Then Return True
            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then Return True
            Return False
        End Function

        Public Function WhatIsMyTargetModel() As TargetModelType
            ' A model other than the two constants leaves the Select without a Return, so the
            ' function gives the default TargetModelType value, 0.
            Select Case myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' The column order here sets the header order, and GetPackageDataRecord writes its fields
        ''' in the same order.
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
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder
            ' Every name except the last is followed by a tab, so the header has no trailing tab;
            ' with seven names it has six tabs.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' The first six fields each end with a tab, and the SendGroup column always holds the
        ''' literal "Send" rather than the entry's SendGroup value.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(Me.GroupAbbrNo & vbTab)
            sb.Append(Me.Name & vbTab)
            sb.Append("Send" & vbTab)
            sb.Append(Me.ReferLicence.UseReferLicence & vbTab)
            sb.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            sb.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)

            Dim abbrNoSb As New System.Text.StringBuilder
            ' Members are joined with colons and no trailing colon, so ["1", "5", "12"] gives
            ' "1:5:12" and an empty list leaves the last column empty.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                abbrNoSb.Append(Me.AbbrNoList(i) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then abbrNoSb.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            sb.Append(abbrNoSb.ToString)

            Return sb.ToString
        End Function

    End Class
End Namespace
