' Represents one group address entry: its number, name, send group, list of member abbreviation
' numbers, target model, licence reference and edit state. Copy makes a deep copy through the
' nested objects' own Copy methods, while Equals compares contents but leaves EditFlag out. The
' edit state drives IsEntry, IsEdited, IsError and IsExist. The send group and model strings are
' mapped to enums by matching them against the class constants.
Option Strict On
Option Explicit On
Option Infer Off

Imports System

Imports DRADEVIO.bt.psa.v3.lib
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter

Namespace Address
	<Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address")> _
	Public Class CGroupAbbr
#Region "Public Constants"
		''' <summary>
		''' These are the recognized texts for Model and SendGroup; the properties themselves accept
		''' any string.
		''' </summary>
		Public Const Model_Monochrome As String = "Monochrome"
		Public Const Model_Color As String = "Color"
		Public Const SEND_GROUP_SCAN As String = "Scan"
		Public Const SEND_GROUP_FAX As String = "Fax"
		''' <summary>
		''' Width used by DispGroupAbbrNo when zero-padding the number.
		''' </summary>
		Public Const LENGTH_NUMBER As Integer = 3
#End Region

#Region "Private Member"
		Private myGroupAbbrNo As String = ""
		Private myName As String = ""
		Private mySendGroup As String = ""
		Private myAbbrNoList As CAbbrNoList = New CAbbrNoList
		Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
		Private myModel As String = Model_Monochrome
		Private myReferLicence As CReferLicence = New CReferLicence
#End Region

#Region "Public Property"
		Public Property GroupAbbrNo() As String
			Get
				Return myGroupAbbrNo
			End Get
			Set(ByVal aValue As String)
				myGroupAbbrNo = aValue
			End Set
		End Property

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal aValue As String)
				myName = aValue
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

		Public Property AbbrNoList() As CAbbrNoList
			Get
				Return myAbbrNoList
			End Get
			Set(ByVal aValue As CAbbrNoList)
				myAbbrNoList = aValue
			End Set
		End Property

		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal aValue As EEditFlag)
				myEditFlag = aValue
			End Set
		End Property

		Public Property Model() As String
			Get
				Return myModel
			End Get
			Set(ByVal aValue As String)
				myModel = aValue
			End Set
		End Property

		Public Property ReferLicence() As CReferLicence
			Get
				Return myReferLicence
			End Get
			Set(ByVal aValue As CReferLicence)
				myReferLicence = aValue
			End Set
		End Property
#End Region

#Region "Public Method"
		Public Function Copy() As CGroupAbbr
			Dim myClone As New CGroupAbbr
			With myClone
				.GroupAbbrNo = Me.GroupAbbrNo
				.Name = Me.Name
				.EditFlag = Me.EditFlag

				.SendGroup = Me.SendGroup

				' The two nested objects are copied with their own Copy, so editing the clone's
				' list or licence leaves this instance untouched.
				.AbbrNoList = Me.AbbrNoList.Copy
				.Model = Me.Model
				.ReferLicence = Me.ReferLicence.Copy

			End With
			Return myClone
		End Function

		''' <summary>
		''' objInfo must not be Nothing, since the With block dereferences it. EditFlag is not
		''' compared, so an entry and its copy marked Modified still compare equal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
			With objInfo
				If GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
				If Name.Equals(.Name) = False Then Return False

				If SendGroup.Equals(.SendGroup) = False Then Return False

				' Nested content is compared through CAbbrNoList.Equals here and
				' CReferLicence.Equals two lines below.
				If AbbrNoList.Equals(.AbbrNoList) = False Then Return False
				If Model.Equals(.Model) = False Then Return False
				If ReferLicence.Equals(.ReferLicence) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' With _DoInit False, the number and edit flag are kept, so the entry keeps its identity
		''' while its content is cleared; with True, those two are reset as well.
		''' </summary>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			If (_DoInit) Then
				myGroupAbbrNo = ""
				myEditFlag = EEditFlag.NotRegistered
			End If

			myName = ""
			mySendGroup = ""
			' The list is replaced with a new instance while the licence is reset in place.
			' Outside references to the old list keep its old contents, but references to the
			' licence see the reset.
			myAbbrNoList = New CAbbrNoList
			myModel = Model_Monochrome
			myReferLicence.SetDefault()
		End Sub

		<Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispGroupAbbrNo() As String
			Get
				' For example, "7" becomes "007", "1234" stays "1234" because PadLeft never
				' shortens, and non-numeric text gives an empty string.
				If IsNumeric(myGroupAbbrNo) = True Then
					Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
				Else
					Return ""
				End If
			End Get
		End Property

		''' <summary>
		''' Only Modified, Appended and Registered count as a live entry; Deleted, not-registered
		''' and error states all give False.
		''' </summary>
		Public Function IsEntry() As Boolean
			Select Case myEditFlag
				Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
					Return True
				Case EEditFlag.Deleted
					Return False
				Case EEditFlag.NotRegistered, EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return False
				Case Else
					Return False
			End Select
		End Function

		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				' Deleted counts as edited even though IsEntry gives False for it.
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

		Public Function IsExist() As Boolean
			' Or evaluates both calls. An entry exists when it is live or in an error state, so
			' NotRegistered and Deleted give False.
			Return (IsEntry() Or IsError())
		End Function

		Public Function WhatIsMySendGroup() As SendGroupType
			' Any text other than the two constants, including the initial empty string, maps to
			' DoNotCare.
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
			If Me.WhatIsMySendGroup = SendGroupType.Scan Then
				Return True
			Else
				Return False
			End If
		End Function

		Public Function IsSendGroupFax() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Fax Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		''' Text other than the two constants matches no Case, so the function reaches its end and
		''' returns the zero value of TargetModelType.
		''' </summary>
		Public Function WhatIsMyTargetModel() As TargetModelType
			Select Case myModel
				Case Model_Monochrome
					Return TargetModelType.Monochrome
				Case Model_Color
					Return TargetModelType.Color
			End Select
		End Function
#End Region

	End Class
End Namespace
