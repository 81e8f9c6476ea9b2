' Describes one group address entry: its number, name, reading, language, search key, frequent-use
' flag, send group, member number list, model, reference licence, kind and icon. Copy takes the
' member list and licence through their own Copy, and Equals compares every descriptive property
' except EditFlag. EditFlag drives the state queries IsEntry, IsEdited, IsError and IsExist.
' SetDefault returns the entry to its defaults and can keep its number and edit state. The shared
' constructor fixes the tab-separated column order used by GetPackageHeader, and
' GetPackageDataRecord follows that order column for column.
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines the specific group abbr setting info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="GroupAbbr")> _
Public Class CGroupAbbr

#Region "Fields"

    ''' <summary>Model type.</summary>
    Public Const Model_Monochrome As String = "Monochrome"
    Public Const Model_Color As String = "Color"

    ''' <summary>Smtp Not-Use Setting Group.</summary>
    Public Const SEND_GROUP_SCAN As String = "Scan"
    Public Const SEND_GROUP_FAX As String = "Fax"

    ''' <summary>Number Length.</summary>
    Public Const LENGTH_NUMBER As Integer = 3

    ''' <summary>Signature ImageType Setting.</summary>
    Public Const IMAGE_NOTSET As String = "NotSet"
    Public Const IMAGE_ICON As String = "Icon"

    ''' <summary>Common Value Setting.</summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>Language Info.</summary>
    Public Const Language_Zh_Cn As String = "Zh_Cn"
    Public Const Language_Other As String = "Other"

    ''' <summary>Package Data Sending Information.</summary>
    Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

#End Region

#Region "Property"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    ''' <summary>Abbr Registration Number.</summary>
    Private myGroupAbbrNo As String = ""

    Public Property GroupAbbrNo() As String
        Get
            Return Me.myGroupAbbrNo
        End Get
        Set(ByVal value As String)
            Me.myGroupAbbrNo = value
        End Set
    End Property


    ''' <summary>Abbr Name.</summary>
    Private myName As String = ""

    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal value As String)
            Me.myName = value
        End Set
    End Property

    Private myFurigana As String = String.Empty
    Public Property Furigana() As String
        Get
            Return Me.myFurigana
        End Get
        Set(ByVal value As String)
            Me.myFurigana = value
        End Set
    End Property

    Private myLanguage As String = Language_Other
    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal value As String)
            Me.myLanguage = value
        End Set
    End Property


    ''' <summary>Set Search Key String.</summary>
    Private mySearchKey As String = ""

    Public Property SearchKey() As String
        Get
            Return Me.mySearchKey
        End Get
        Set(ByVal value As String)
            Me.mySearchKey = value
        End Set
    End Property


    ''' <summary>Is Set Use Frequency.</summary>
    Private myWellUse As String = COMMON_OFF

    ''' <summary>
    ''' Holds COMMON_ON or COMMON_OFF as text, and IsWellUse gives a Boolean view of the same field.
    ''' </summary>
    Public Property WellUse() As String
        Get
            Return Me.myWellUse
        End Get
        Set(ByVal value As String)
            Me.myWellUse = value
        End Set
    End Property


    ''' <summary>Address Kind.</summary>
    Private mySendGroup As String = ""

    Public Property SendGroup() As String
        Get
            Return Me.mySendGroup
        End Get
        Set(ByVal value As String)
            Me.mySendGroup = value
        End Set
    End Property


    ''' <summary>Group Member Collection</summary>
    Private myAbbrNoList As New Parameter.CAbbrNoList

    <System.Xml.Serialization.XmlArrayItemAttribute("AbbrNo")> _
    Public Property AbbrNoList() As Parameter.CAbbrNoList
        Get
            Return Me.myAbbrNoList
        End Get
        Set(ByVal value As Parameter.CAbbrNoList)
            Me.myAbbrNoList = value
        End Set
    End Property


    ''' <summary>Public / Private</summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

    ''' <summary>
    ''' The edit state read by IsEntry, IsEdited, IsError and IsExist. It starts as NotRegistered,
    ''' which none of those methods accept.
    ''' </summary>
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal value As Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = value
        End Set
    End Property

    ''' <summary>Public / Private</summary>
    Private myModel As String = Model_Monochrome

    Public Property Model() As String
        Get
            Return Me.myModel
        End Get
        Set(ByVal value As String)
            Me.myModel = value
        End Set
    End Property


    ''' <summary> Refer Licence Group/Key.</summary>
    Private myReferLicence As New Parameter.CReferLicence()

    Public Property ReferLicence() As Parameter.CReferLicence
        Get
            Return Me.myReferLicence
        End Get
        Set(ByVal value As Parameter.CReferLicence)
            Me.myReferLicence = value
        End Set
    End Property


    Private myAddressKind As String = ""
    Public Property AddressKind() As String
        Get
            Return Me.myAddressKind
        End Get
        Set(ByVal value As String)
            Me.myAddressKind = value
        End Set
    End Property


    Private myImageType As String = IMAGE_ICON
    Public Property ImageType() As String
        Get
            Return Me.myImageType
        End Get
        Set(ByVal value As String)
            Me.myImageType = value
        End Set
    End Property


    Private myIconID As String = "1"
    Public Property IconID() As String
        Get
            Return Me.myIconID
        End Get
        Set(ByVal value As String)
            Me.myIconID = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CGroupAbbr

        Dim objNew As New CGroupAbbr

        With objNew

            .GroupAbbrNo = Me.GroupAbbrNo
            .Name = Me.Name
            .Furigana = Me.Furigana
            .Language = Me.Language
            .SearchKey = Me.SearchKey
            .WellUse = Me.WellUse
            .EditFlag = Me.EditFlag
            .SendGroup = Me.SendGroup
            ' The member list and licence go through their own Copy. The other properties are
            ' strings or an enum, so plain assignment leaves nothing shared that could be changed
            ' in place.
            .AbbrNoList = Me.AbbrNoList.Copy()

            .Model = Me.Model
            .ReferLicence = Me.ReferLicence.Copy()

            .AddressKind = Me.AddressKind
            .ImageType = Me.ImageType
            .IconID = Me.IconID

        End With

        Return objNew

    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean

        ' objInfo must not be Nothing, and this instance's string properties must be non-Nothing,
        ' since Equals is called on them. EditFlag is not compared, so two entries that differ
        ' only in edit state are equal.
        With objInfo

            If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then
                Return False
            End If

            If Not Me.Name.Equals(.Name) Then
                Return False
            End If

            If Not Me.Furigana.Equals(.Furigana) Then
                Return False
            End If

            If Not Me.Language.Equals(.Language) Then
                Return False
            End If

            If Not Me.SearchKey.Equals(.SearchKey) Then
                Return False
            End If

            If Not Me.WellUse.Equals(.WellUse) Then
                Return False
            End If

            If Not Me.SendGroup.Equals(.SendGroup) Then
                Return False
            End If

            ' Delegates to the member list's own Equals, so that method decides how order and
            ' duplicates count.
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

    ''' <summary>Initialization.</summary>
    Public Sub SetDefault(ByVal _DoInit As Boolean)

        ' With _DoInit False, the number and EditFlag survive, so an entry can be cleared in place
        ' and keep its identity and state. True also clears those two.
        If _DoInit Then
            '初期化指定
            Me.myGroupAbbrNo = ""
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End If

        Me.myName = ""
        Me.myFurigana = String.Empty
        Me.myLanguage = Language_Other
        Me.mySearchKey = ""
        Me.myWellUse = COMMON_OFF
        Me.mySendGroup = ""
        ' The member list is replaced by a new instance, so code still holding the old list keeps
        ' its contents. ReferLicence, by contrast, is reset in place on the next line, so every
        ' holder of that object sees the reset.
        Me.myAbbrNoList = New Parameter.CAbbrNoList()
        Me.myModel = Model_Monochrome
        Me.myReferLicence.SetDefault()
        ' The field initializer leaves AddressKind empty, but a reset sets "Public", so a new
        ' instance and a reset one differ here.
        Me.myAddressKind = "Public"
        Me.myImageType = IMAGE_ICON
        Me.myIconID = "1"

    End Sub

    ''' <summary>To three digit notation.</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispGroupAbbrNo() As String
        Get

            ' A numeric number is left-padded with zeros to three characters, e.g. "7" becomes
            ' "007". Longer values such as "1234" pass through unchanged, because PadLeft never
            ' truncates. Anything IsNumeric rejects, including the empty default, gives "".
            If IsNumeric(Me.myGroupAbbrNo) Then
                Return Me.myGroupAbbrNo.PadLeft(3, "0"c)
            End If

            Return ""

        End Get
    End Property

    ''' <summary>Is Entry.</summary>
    Public Function IsEntry() As Boolean

        ' Appended, Modified and Registered count as entries; Deleted, NotRegistered and the two
        ' error states do not.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>Common Interface : Check if Data is Edited.</summary>
    Public Function IsEdited() As Boolean

        ' Registered is an entry but not an edit, while Deleted is an edit but not an entry; the
        ' two lists share only Appended and Modified.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>Common Interface : Check if Error.</summary>
    Public Function IsError() As Boolean

        ' Both error states count, and IsExist combines this check with IsEntry.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>Is the CGroupAbbr's EditFlag Registed or Edited?</summary>
    Public Function IsExist() As Boolean

        ' True for any entry state or error state. NotRegistered and Deleted give False, as does
        ' any flag not listed in those two methods.
        Return (Me.IsEntry() Or Me.IsError())

    End Function

    ''' <summary>Return Send Group Type</summary>
    Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType

        ' Matches exactly against the two constants. Any other text, including the empty default,
        ' maps to DoNotCare, which makes both IsSendGroupScan and IsSendGroupFax return False.
        Select Case Me.mySendGroup

            Case CGroupAbbr.SEND_GROUP_SCAN
                Return Common.CEnumDefine.SendGroupType.Scan

            Case CGroupAbbr.SEND_GROUP_FAX
                Return Common.CEnumDefine.SendGroupType.Fax

            Case Else
                Return Common.CEnumDefine.SendGroupType.DoNotCare

        End Select

    End Function

    ''' <summary>Is Send Group Scan?</summary>
    Public Function IsSendGroupScan() As Boolean

        If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>Is Send Group Fax?</summary>
    Public Function IsSendGroupFax() As Boolean

        If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>Return Target Model Type</summary>
    Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType

        Dim modelType As Common.CEnumDefine.TargetModelType

        ' Uses the same exact-match mapping for Model, which is Model_Monochrome on new and reset
        ' instances.
        Select Case Me.myModel

            Case CGroupAbbr.Model_Monochrome
                Return Common.CEnumDefine.TargetModelType.Monochrome

            Case CGroupAbbr.Model_Color
                Return Common.CEnumDefine.TargetModelType.Color

            Case Else
                Return modelType

        End Select

    End Function

    ''' <summary>Get PackageData Record.</summary>
    Shared Sub New()
        ' The order of these Add calls is the header's column order, and GetPackageDataRecord
        ' appends its values in the same order. Adding, removing or moving a name here needs the
        ' matching change there.
        m_PackageDataName = New System.Collections.Specialized.StringCollection
        m_PackageDataName.Add("GroupNo")            ' グループ表No
        m_PackageDataName.Add("Name")               ' グループ表名
        m_PackageDataName.Add("SendGroup")          ' 送信グループ（”Scan” or ”Fax”）
        m_PackageDataName.Add("UseReferLicence")    ' 参照権限設定（"Yes" or ”No”）
        m_PackageDataName.Add("ReferGroupNo")       ' 参照グループNo.
        m_PackageDataName.Add("ReferPossibleLevel") ' 設定可能項目（”All” or ”Admin”）
        m_PackageDataName.Add("AbbrNoList")         ' エントリーリスト
        m_PackageDataName.Add("AddressKind")        ' 宛先種別（”Public” or ”Group”）
        m_PackageDataName.Add("ImageType")          ' 画像タイプ（"NotSet", "Icon", "Original"）
        m_PackageDataName.Add("IconID")
        m_PackageDataName.Add("SearchKey")          ' 検索キー
        m_PackageDataName.Add("WellUse")            ' 頻度
        m_PackageDataName.Add("Furigana")           ' ふりがな
        m_PackageDataName.Add("Language")           ' 言語区分"
    End Sub

    ' グループ代表データ出力用フォーマットを取得する.
    Public Shared Function GetPackageHeader() As String
        Dim outputString As New System.Text.StringBuilder

        ' Every name but the last is followed by a tab, and the last is appended bare, giving 14
        ' names separated by 13 tabs with no trailing tab. This relies on the list never being
        ' empty, which the shared constructor ensures.
        For loopCount As Integer = 0 To m_PackageDataName.Count - 2
            outputString.Append(m_PackageDataName(loopCount) + vbTab)
        Next loopCount
        outputString.Append(m_PackageDataName(m_PackageDataName.Count - 1))

        Return outputString.ToString
    End Function

    ' グループ代表データをパッケージングする.
    Public Function GetPackageDataRecord() As String
        ' Each column is followed by a tab except the final Language column, matching the header's
        ' 14 columns.
        Dim outputString As New System.Text.StringBuilder

        ' グループ表No
        outputString.Append(Me.GroupAbbrNo + vbTab)
        ' グループ表名
        outputString.Append(Me.Name + vbTab)
        ' 送信グループ（”Scan” or ”Fax”）
        outputString.Append("Send" + vbTab)
        ' 参照権限設定（"Yes" or ”No”）
        outputString.Append(Me.ReferLicence.UseReferLicence + vbTab)
        ' 参照グループNo.
        outputString.Append(Me.ReferLicence.ReferGroupNo + vbTab)
        ' 設定可能項目（”All” or ”Admin”）
        outputString.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)
        ' エントリーリスト
        Dim abbrList As New System.Text.StringBuilder
        ' Member numbers are joined with colons and no trailing colon: "1", "5" and "12" give
        ' "1:5:12". The loop stops at Count - 2, so one member gives just its number and an empty
        ' list leaves the column empty.
        For loopCount As Integer = 0 To Me.AbbrNoList.Count - 2
            abbrList.Append(Me.AbbrNoList(loopCount) + ":")
        Next loopCount
        If (Me.AbbrNoList.Count > 0) Then
            abbrList.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
        End If
        outputString.Append(abbrList.ToString())
        outputString.Append(vbTab)
        ' 宛先種別（”Public” or ”Group”）
        outputString.Append("Public" + vbTab)
        ' 画像タイプ（"NotSet", "Icon", "Original"）
        outputString.Append(Me.ImageType + vbTab)
        outputString.Append(Me.IconID)
        outputString.Append(vbTab)
        ' 検索キー
        outputString.Append(Me.SearchKey + vbTab)
        ' 頻度
        outputString.Append(Me.WellUse + vbTab)
        ' ふりがな
        outputString.Append(Me.Furigana + vbTab)
        ' 言語区分
        outputString.Append(Me.Language)

        Return outputString.ToString
    End Function

    ''' <summary>
    ''' Excluded from XML, so only the text form in WellUse is serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsWellUse() As Boolean
        Get
            ' バージョンアップ前のデータに存在しない可能性があるため、NothingならばDefault化
            If String.IsNullOrEmpty(myWellUse) Then
                ' The getter writes the default back into the field, so after the first read a
                ' Nothing or empty WellUse is stored as Off.
                myWellUse = COMMON_OFF
            End If

            ' Only the exact text "On" reads as True; any other value, "on" included, reads as
            ' False.
            If (Me.myWellUse.Equals(COMMON_ON)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writing always stores exactly COMMON_ON or COMMON_OFF.
            If (value = True) Then
                Me.myWellUse = COMMON_ON
            Else
                Me.myWellUse = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class

#End Region

End Namespace
