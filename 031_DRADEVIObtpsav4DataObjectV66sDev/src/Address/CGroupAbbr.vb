' Holds one group address-book entry: its number, display and search text, the list of member
' address numbers, a send group, a target model, a reference-licence object and an edit state.
' Most values are kept as strings or helper objects so the XML serializer can round-trip them. The
' constructor and SetDefault fill every field. Copy and Equals walk the same fields, though Equals
' skips EditFlag. The Is* and WhatIs* helpers turn the stored text and edit flag into Boolean or
' enum answers. For tab-separated export, the shared constructor builds the column names once,
' GetPackageHeader joins them, and GetPackageDataRecord writes one row per entry in that column
' order.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine

Namespace Address
	''' <summary>
	''' Serialized under the XML type name GroupAbbr rather than the class name, so the stored
	''' element name does not follow the class name.
	''' </summary>
	<Xml.Serialization.XmlType(TypeName := "GroupAbbr")> _
	Public Class CGroupAbbr
#Region "メンバー変数"
		Private myGroupAbbrNo As String
		Private myName As String
		Private myFurigana As String
		Private myLanguage As String
		Private mySearchKey As String

		''' <summary>
		''' Held as the text COMMON_ON or COMMON_OFF; IsWellUse is the Boolean view over it and
		''' normalizes an empty value to COMMON_OFF.
		''' </summary>
		Private myWellUse As String
		''' <summary>
		''' Compared exactly and case-sensitively against SEND_GROUP_SCAN and SEND_GROUP_FAX by
		''' WhatIsMySendGroup; any other text, including the empty default, means DoNotCare.
		''' </summary>
		Private mySendGroup As String
		Private myAbbrNoList As Parameter.CAbbrNoList
		Private myEditFlag As EEditFlag
		''' <summary>
		''' Text matched against Model_Monochrome and Model_Color by WhatIsMyTargetModel; the
		''' constructor and SetDefault start it as Monochrome.
		''' </summary>
		Private myModel As String
		Private myReferLicence As Parameter.CReferLicence

		Private myAddressKind As String
		Private myImageType As String
		Private myIconID As String

		Public Const Model_Monochrome As String = "Monochrome"
		Public Const Model_Color As String = "Color"

		Public Const SEND_GROUP_SCAN As String = "Scan"
		Public Const SEND_GROUP_FAX As String = "Fax"

		''' <summary>
		''' Display width of a group number; DispGroupAbbrNo pads to the same width of 3 digits.
		''' </summary>
		Public Const LENGTH_NUMBER As Integer = 3

		Public Const IMAGE_NOTSET As String = "NotSet"
		Public Const IMAGE_ICON As String = "Icon"

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Const Language_Zh_Cn As String = "Zh_Cn"
		Public Const Language_Other As String = "Other"
#End Region


#Region "プロパティ"
		''' <summary>グループ宛先番号</summary>
		''' <remarks></remarks>
		Public Property GroupAbbrNo() As String
			Get
				Return Me.myGroupAbbrNo
			End Get
			Set(ByVal value As String)
				Me.myGroupAbbrNo = value

			End Set
		End Property

		''' <summary>宛先名称</summary>
		''' <remarks></remarks>
		Public Property Name() As String
			Get
				Return Me.myName
			End Get
			Set(ByVal value As String)
				Me.myName = value

			End Set
		End Property

		''' <summary>あいうえお順</summary>
		''' <remarks></remarks>
		Public Property Furigana() As String
			Get
				Return Me.myFurigana
			End Get
			Set(ByVal value As String)
				Me.myFurigana = value

			End Set
		End Property
		''' <summary>記号　(表示用？、NCSで必要か？)</summary>
		''' <remarks></remarks>
		Public Property Language() As String
			Get
				Return Me.myLanguage
			End Get
			Set(ByVal value As String)
				Me.myLanguage = value

			End Set
		End Property
		''' <summary>よみ　(検索キー？、NCSで必要か？)</summary>
		''' <remarks></remarks>
		Public Property SearchKey() As String
			Get
				Return Me.mySearchKey
			End Get
			Set(ByVal value As String)
				Me.mySearchKey = value

			End Set
		End Property

		''' <summary>よく使う項目</summary>
		''' <remarks>0:OFF 1:ON</remarks>
		Public Property WellUse() As String
			Get
				Return Me.myWellUse
			End Get
			Set(ByVal value As String)
				Me.myWellUse = value

			End Set
		End Property

		''' <summary>送信機能のグループ</summary>
		''' <remarks></remarks>
		Public Property SendGroup() As String
			Get
				Return Me.mySendGroup
			End Get
			Set(ByVal value As String)
				Me.mySendGroup = value

			End Set
		End Property

		''' <summary>グループ登録されている個人の宛先番号リスト。要素はCAbbrNoと同じCAbbrとする</summary>
		''' <remarks></remarks>
		<Xml.Serialization.XmlArrayItem("AbbrNo")> _
		Public Property AbbrNoList() As Parameter.CAbbrNoList
			Get
				Return Me.myAbbrNoList
			End Get
			Set(ByVal value As Parameter.CAbbrNoList)
				Me.myAbbrNoList = value

			End Set
		End Property

		''' <summary>編集フラグ（NotRegistered：未登録、Registered：登録済み、
		''' Modified：修正済み、Deleted：削除済み、Appended：追加済み）</summary>
		''' <remarks></remarks>
		Public Property EditFlag() As EEditFlag
			Get
				Return Me.myEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				Me.myEditFlag = value

			End Set
		End Property

		''' <summary>宛先を送信できる対象機種（monochrome or color）</summary>
		''' <remarks></remarks>
		Public Property Model() As String
			Get
				Return Me.myModel
			End Get
			Set(ByVal value As String)
				Me.myModel = value

			End Set
		End Property

		''' <summary>参照設定</summary>
		''' <remarks></remarks>
		Public Property ReferLicence() As Parameter.CReferLicence
			Get
				Return Me.myReferLicence
			End Get
			Set(ByVal value As Parameter.CReferLicence)
				Me.myReferLicence = value
			End Set
		End Property

		''' <summary>宛先が個人宛先か、Activeディレクトリの自分の宛先かを判断するために使用</summary>
		Public Property AddressKind() As String
			Get
				Return Me.myAddressKind
			End Get
			Set(ByVal value As String)
				Me.myAddressKind = value

			End Set
		End Property

		''' <summary>アドレス帳のタイプ</summary>
		Public Property ImageType() As String
			Get
				Return Me.myImageType
			End Get
			Set(ByVal value As String)
				Me.myImageType = value

			End Set
		End Property

		''' <summary>アドレス帳のタイプのアイコンカラー　01-64</summary>
		Public Property IconID() As String
			Get
				Return Me.myIconID

			End Get
			Set(ByVal value As String)
				Me.myIconID = value
			End Set
		End Property

#End Region

#Region "コンストラクタ"
		''' <summary>
		''' Every string field starts non-null and both helper objects are created here. Equals,
		''' Copy and GetPackageDataRecord rely on this, because they call members on these fields
		''' without null checks. AddressKind starts empty here, whereas SetDefault sets it to
		''' Public.
		''' </summary>
		Public Sub New()
			Me.myGroupAbbrNo = ""
			Me.myName = ""
			Me.myFurigana = String.Empty
			Me.myLanguage = Language_Other
			Me.mySearchKey = ""
			Me.myWellUse = COMMON_OFF
			Me.mySendGroup = ""
			Me.myAbbrNoList = New Parameter.CAbbrNoList
			Me.myEditFlag = EEditFlag.NotRegistered
			Me.myModel = Model_Monochrome
			Me.myReferLicence = New Parameter.CReferLicence
			Me.myAddressKind = ""
			Me.myImageType = IMAGE_ICON
			Me.myIconID = "1"
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' Strings are shared, which needs no copy since strings are immutable. AbbrNoList and
		''' ReferLicence go through their own Copy methods instead of sharing the reference.
		''' EditFlag is carried over as well.
		''' </summary>
		Public Function Copy() As CGroupAbbr
			Dim result As New CGroupAbbr
			With result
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
				.ReferLicence = Me.ReferLicence.Copy
				.AddressKind = Me.AddressKind
				.ImageType = Me.ImageType
				.IconID = Me.IconID
			End With
			Return result
		End Function
#End Region

#Region "Equal"
		''' <summary>
		''' Compares field by field and returns False at the first difference. EditFlag is not
		''' compared, so an entry and a copy with the same data are equal whatever their edit state.
		''' String comparisons are ordinal and case-sensitive. objInfo and every compared field on
		''' this side must be non-null, since members are called on them directly.
		''' </summary>
		Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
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
#End Region

		''' <summary>
		''' With _DoInit False, the group number and edit flag survive, so a slot keeps its number
		''' and state while its content is cleared. AbbrNoList is replaced by a new object, but
		''' ReferLicence is reset in place, so it must be non-null and anything holding it sees the
		''' reset. AddressKind becomes Public here, unlike the empty value the constructor sets.
		''' </summary>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			If _DoInit Then
				Me.myGroupAbbrNo = ""
				Me.myEditFlag = EEditFlag.NotRegistered
			End If
			Me.myName = ""
			Me.myFurigana = String.Empty
			Me.myLanguage = Language_Other
			Me.mySearchKey = ""
			Me.myWellUse = COMMON_OFF
			Me.mySendGroup = ""
			Me.myAbbrNoList = New Parameter.CAbbrNoList
			Me.myModel = Model_Monochrome
			Me.myReferLicence.SetDefault()
			Me.myAddressKind = "Public"
			Me.myImageType = IMAGE_ICON
			Me.myIconID = "1"
		End Sub


		''' <summary>
		''' Kept out of XML because it is derived from GroupAbbrNo on each read.
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property DispGroupAbbrNo() As String
			Get
				' For example, 7 becomes 007 and 12 becomes 012. PadLeft never truncates, so 1234
				' stays 1234, and empty or non-numeric text gives an empty string.
				If IsNumeric(myGroupAbbrNo) Then
					Return myGroupAbbrNo.PadLeft(3, "0"c)
				End If
				Return ""
			End Get
		End Property


		''' <summary>
		''' True only for Registered, Modified or Appended; Deleted, NotRegistered and every other
		''' flag give False.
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
		''' Deleted counts here though not in IsEntry, while Registered counts in IsEntry but not
		''' here.
		''' </summary>
		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' エラー
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			Select Case myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' エラーor登録済
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Function IsExist() As Boolean
			' Or evaluates both calls, but both only read myEditFlag, so the result is the same as
			' with OrElse.
			Return (IsEntry() Or IsError())
		End Function

		''' <summary>
		''' 自分はどの機能のグループに所属しているか
		''' </summary>
		Public Function WhatIsMySendGroup() As SendGroupType
			' The match is exact and case-sensitive, so scan, an empty string or any other text
			' falls to DoNotCare.
			Select Case mySendGroup
				Case SEND_GROUP_SCAN
					Return SendGroupType.Scan
				Case SEND_GROUP_FAX
					Return SendGroupType.Fax
				Case Else
					Return SendGroupType.DoNotCare
			End Select
		End Function

		''' <summary>
		''' SendGroupがScan以下かチェック
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsSendGroupScan() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Scan Then
				Return True
			End If
			Return False
		End Function
		''' <summary>
		''' SendGroupがFax以下かチェック
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsSendGroupFax() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Fax Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' Only the two model texts map to a member. Any other text leaves the Select without a
		''' Return, so the function yields the default value of TargetModelType.
		''' </summary>
		Public Function WhatIsMyTargetModel() As TargetModelType
			Select Case myModel
				Case Model_Monochrome
					Return TargetModelType.Monochrome
				Case Model_Color
					Return TargetModelType.Color
			End Select
		End Function

#Region "インポート"
		''' <summary>
		''' Export column names, filled once by the shared constructor before the type is first
		''' used. Their order must match the order in which GetPackageDataRecord writes values.
		''' </summary>
		Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
		Shared Sub New()
			m_PackageDataName = New Specialized.StringCollection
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
		''' Joins the names with tabs and no trailing tab, giving GroupNo, tab, Name and so on up to
		''' Language. Reading the item at Count - 1 relies on the list being non-empty.
		''' </summary>
		Public Shared Function GetPackageHeader() As String
			Dim result As New System.Text.StringBuilder
			For i As Integer = 0 To m_PackageDataName.Count - 2
				result.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
			Next
			result.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
			Return result.ToString
		End Function

		''' <summary>
		''' Writes 14 tab-separated values matching the 14 header names. The SendGroup column is
		''' always the literal Send and the AddressKind column always Public, whatever this entry's
		''' own fields hold.
		''' </summary>
		Public Function GetPackageDataRecord() As String
			Dim result As New System.Text.StringBuilder
			result.Append(GroupAbbrNo & ControlChars.Tab)
			result.Append(Name & ControlChars.Tab)
			result.Append("Send" & ControlChars.Tab)
			result.Append(ReferLicence.UseReferLicence & ControlChars.Tab)
			result.Append(ReferLicence.ReferGroupNo & ControlChars.Tab)
			result.Append(ReferLicence.ReferPossibleLevel & ControlChars.Tab)
			Dim temp As New System.Text.StringBuilder
			' Members are joined with colons and no trailing colon. Items 1, 5 and 12 give 1:5:12,
			' one item gives just that item, and an empty list leaves the field empty.
			For i As Integer = 0 To AbbrNoList.Count - 2
				temp.Append(AbbrNoList.Item(i) & ":")
			Next
			If AbbrNoList.Count > 0 Then
				temp.Append(AbbrNoList.Item(AbbrNoList.Count - 1))
			End If
			result.Append(temp.ToString)
			result.Append(ControlChars.Tab)
			result.Append("Public" & ControlChars.Tab)
			result.Append(ImageType & ControlChars.Tab)
			result.Append(IconID)
			result.Append(ControlChars.Tab)
			result.Append(SearchKey & ControlChars.Tab)
			result.Append(WellUse & ControlChars.Tab)
			result.Append(Furigana & ControlChars.Tab)
			result.Append(Language)
			Return result.ToString
		End Function
#End Region


		''' <summary>
		''' The getter also rewrites a null or empty myWellUse to COMMON_OFF as a side effect. It
		''' then returns True only for an exact, case-sensitive On, and the setter writes only On or
		''' Off.
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsWellUse() As Boolean
			Get
				If String.IsNullOrEmpty(Me.myWellUse) Then
					Me.myWellUse = COMMON_OFF
				End If
				If Me.myWellUse.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					Me.myWellUse = COMMON_ON
				Else
					Me.myWellUse = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
