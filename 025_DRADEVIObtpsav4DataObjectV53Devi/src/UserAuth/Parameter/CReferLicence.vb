' Holds the user reference-licence settings and two send-setting types as XML-serializable data
' objects whose values are kept as strings such as "On"/"Off" or "True"/"False". CUserReferLicence
' owns one CUserReferLevelSetting and one CUserReferGroupSetting, and the group setting owns a
' CUserReferGroupCollection of CUserReferLicenceGroup items. Copy, Equals and SetDefault on each
' type call the same method on the objects it owns, so a call on the top object walks the whole
' tree. The Boolean Is* properties translate the string fields for code and carry XmlIgnore, so
' only the string forms are serialized. Each Equals expects a non-Nothing argument and set members
' on both sides.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Namespace UserAuth.Parameter
Public Class CUserReferLicence

#Region "Fields"
	Private myReferLevelSetting As CUserReferLevelSetting
	Private myReferGroupSetting As CUserReferGroupSetting
#End Region


#Region "Properties"
	Public Property ReferLevelSetting() As CUserReferLevelSetting
		Get
			Return myReferLevelSetting
		End Get
		Set(ByVal value As CUserReferLevelSetting)
			myReferLevelSetting = value
		End Set
	End Property


	Public Property ReferGroupSetting() As CUserReferGroupSetting
		Get
			Return myReferGroupSetting
		End Get
		Set(ByVal value As CUserReferGroupSetting)
			myReferGroupSetting = value
		End Set
	End Property

#End Region

#Region "Constructor"
	''' <summary>
	''' Both parts are created here, so they stay non-Nothing unless a caller sets them so; Copy,
	''' Equals and SetDefault dereference them without checks.
	''' </summary>
	Public Sub New()
		myReferLevelSetting = New CUserReferLevelSetting
		myReferGroupSetting = New CUserReferGroupSetting
	End Sub
#End Region

#Region "Method"
	''' <summary>
	''' Builds a deep copy by copying each part through its own Copy, so changing the copy's
	''' settings or group list leaves this instance unchanged.
	''' </summary>
	Function Copy() As CUserReferLicence

		Dim ret As New CUserReferLicence

		With ret
			.ReferLevelSetting = ReferLevelSetting.Copy()
			.ReferGroupSetting = ReferGroupSetting.Copy()
		End With

		Return ret

	End Function

	''' <summary>
	''' Overloads adds a typed comparison beside Object.Equals instead of overriding it, so code
	''' that compares through Object still uses reference equality. This one checks the level
	''' setting first and returns False at the first part that differs.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
		If ReferLevelSetting.Equals(objInfo.ReferLevelSetting) = False Then
			Return False
		End If

		If ReferGroupSetting.Equals(objInfo.ReferGroupSetting) = False Then
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' Resets the existing parts in place. The group list's SetDefault appends groups, so on a list
	''' that already has items the count grows.
	''' </summary>
	Public Sub SetDefault()
		myReferLevelSetting.SetDefault()
		myReferGroupSetting.SetDefault()
	End Sub

#End Region


End Class

''' <summary>
''' XmlType gives this class the XML type name ReferGroupSetting when XmlSerializer writes or reads
''' it.
''' </summary>
<XmlType(TypeName:="ReferGroupSetting")> _
Public Class CUserReferGroupSetting

#Region "Const"
	''' <summary>
	''' Same figure as CUserReferGroupCollection.MAX_COUNT; the collection's Add does not cap its
	''' size by either constant.
	''' </summary>
	Public Const MAX_COUNT As Integer = 20	'最大設定数
#End Region

#Region "Fields"
	Private myEnableReferGroup As String
	Private myReferGroupList As CUserReferGroupCollection
#End Region


#Region "Properties"
	Public Property EnableReferGroup() As String
		Get
			Return myEnableReferGroup
		End Get
		Set(ByVal value As String)
			myEnableReferGroup = value
		End Set
	End Property


	Public Property ReferGroupList() As CUserReferGroupCollection
		Get
			Return myReferGroupList
		End Get
		Set(ByVal value As CUserReferGroupCollection)
			myReferGroupList = value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		' A new setting starts disabled with an empty group list; SetDefault instead fills the
		' list with default groups.
		myEnableReferGroup = "Off"
		myReferGroupList = New CUserReferGroupCollection
	End Sub
#End Region

#Region "Method"
	Function Copy() As CUserReferGroupSetting

		Dim ret As New CUserReferGroupSetting

		With ret
			.EnableReferGroup = EnableReferGroup
			' The list is copied item by item, so the copy shares no CUserReferLicenceGroup
			' instances with this one.
			.ReferGroupList = ReferGroupList.Copy()
		End With

		Return ret

	End Function

	Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
		' String.Equals is ordinal and case-sensitive, so "on" and "On" count as different values
		' here.
		If EnableReferGroup.Equals(objInfo.EnableReferGroup) = False Then
			Return False
		End If

		If ReferGroupList.Equals(objInfo.ReferGroupList) = False Then
			Return False
		End If

		Return True
	End Function

	Public Sub SetDefault()
		myEnableReferGroup = "Off"
		myReferGroupList.SetDefault()
	End Sub

#End Region

#Region "プロパティ(XML)"


	''' <summary>
	''' EnableReferGroupプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsEnableReferGroup() As Boolean

		Get
			' Only the exact value "Off" reads as disabled; any other string, for example "" or
			' "On", reads as enabled.
			If (myEnableReferGroup = "Off") Then
				Return False
			End If
			Return True

		End Get

		Set(ByVal value As Boolean)

			' Writes only the two canonical values "On" and "Off".
			If (value = True) Then
				myEnableReferGroup = "On"
			Else
				myEnableReferGroup = "Off"
			End If
		End Set

	End Property

#End Region


End Class

<XmlType(TypeName:="UserColorSend")> _
Public Class CUserColorSend

#Region "Fields"
	Private mySend As String
#End Region


#Region "Properties"
	Public Property Send() As String
		Get
			Return mySend
		End Get
		Set(ByVal value As String)
			mySend = value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		' Send holds a Boolean as text, and a new instance starts at "False".
		mySend = "False"
	End Sub
#End Region

#Region "Method"
	Function Copy() As CUserColorSend

		Dim ret As New CUserColorSend

		With ret
			.Send = Send

		End With

		Return ret

	End Function

	''' <summary>
	''' Lower-casing both sides makes "True" and "true" equal, unlike CUserBwSend.Equals, which
	''' compares exactly.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
		If Send.ToLower().Equals(objInfo.Send.ToLower()) = False Then
			Return False
		End If
		Return True
	End Function

	Public Sub SetDefault()
		' Assigning the Boolean False to the String field stores "False" through VB's implicit
		' conversion, which is the same value the constructor sets.
		mySend = False
	End Sub

#End Region

#Region "プロパティ(XML)"
	''' <summary>
	''' SendStatusプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsSend() As Boolean

		Get
			' CType from String to Boolean accepts "True"/"False" in any case and numeric text,
			' where non-zero is True; any other text, including "", throws InvalidCastException.
			Return CType(mySend, Boolean)
		End Get

		Set(ByVal value As Boolean)
			' Converting a Boolean to String yields "True" or "False", which the getter reads
			' back.
			mySend = CType(value, String)
		End Set

	End Property
#End Region
End Class

''' <summary>
''' Unlike the other types here, XmlType sets only an XML namespace and keeps the class name as the
''' type name.
''' </summary>
<XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
Public Class CUserBwSend

#Region "Fields"
	''' <summary>
	''' Send and LimitOn hold Booleans as text read through IsSend and IsLimitOn; Limit is free text
	''' that starts empty.
	''' </summary>
	Private mySend As String
	Private myLimitOn As String
	Private myLimit As String

#End Region

#Region "Properties"
	Public Property Send() As String
		Get
			Return mySend
		End Get
		Set(ByVal value As String)
			mySend = value
		End Set
	End Property

	Public Property LimitOn() As String
		Get
			Return myLimitOn
		End Get
		Set(ByVal value As String)
			myLimitOn = value
		End Set
	End Property

	Public Property Limit() As String
		Get
			Return myLimit
		End Get
		Set(ByVal value As String)
			myLimit = value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		mySend = "False"
		myLimitOn = "False"
		myLimit = ""
	End Sub
#End Region

#Region "Method"
	Function Copy() As CUserBwSend

		Dim ret As New CUserBwSend

		With ret
			.Send = Send
			.LimitOn = LimitOn
			.Limit = Limit
		End With

		Return ret

	End Function

	''' <summary>
	''' Each field is compared exactly and case-sensitively, so "True" and "true" differ; the
	''' argument and all three fields of this instance must be non-Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CUserBwSend) As Boolean
		If Send.Equals(objInfo.Send) = False Then
			Return False
		End If
		If LimitOn.Equals(objInfo.LimitOn) = False Then
			Return False
		End If
		If Limit.Equals(objInfo.Limit) = False Then
			Return False
		End If
		Return True
	End Function

	Public Sub SetDefault()
		' False stored through implicit conversion becomes "False", matching the constructor.
		mySend = False
		myLimitOn = False
		myLimit = ""
	End Sub

#End Region


#Region "Proterties"

	''' <summary>
	''' IsSendプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsSend() As Boolean

		Get
			Return CType(mySend, Boolean)
		End Get

		Set(ByVal value As Boolean)
			mySend = CType(value, String)
		End Set

	End Property

	''' <summary>
	''' IsSend LimitOnプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsLimitOn() As Boolean

		Get
			' Same conversion rules as IsSend: a LimitOn string that cannot be parsed throws
			' InvalidCastException.
			Return CType(myLimitOn, Boolean)
		End Get

		Set(ByVal value As Boolean)
			myLimitOn = CType(value, String)
		End Set

	End Property
#End Region

End Class

<XmlType(TypeName:="ReferLevelSetting")> _
Public Class CUserReferLevelSetting

#Region "Fields"
	Private myEnableReferLevel As String
	Private myReferLevel As String
#End Region


#Region "Properties"
	Public Property EnableReferLevel() As String
		Get
			Return myEnableReferLevel
		End Get
		Set(ByVal value As String)
			myEnableReferLevel = value
		End Set
	End Property


	Public Property ReferLevel() As String
		Get
			Return myReferLevel
		End Get
		Set(ByVal value As String)
			myReferLevel = value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		' A new instance starts with the reference level enabled, whereas SetDefault turns it off;
		' both set the level to "0".
		myEnableReferLevel = "On"
		myReferLevel = "0"
	End Sub
#End Region

#Region "Method"
	Function Copy() As CUserReferLevelSetting

		Dim ret As New CUserReferLevelSetting

		With ret
			.EnableReferLevel = EnableReferLevel
			.ReferLevel = ReferLevel

		End With

		Return ret

	End Function

	Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
		If EnableReferLevel.Equals(objInfo.EnableReferLevel) = False Then
			Return False
		End If

		If ReferLevel.Equals(objInfo.ReferLevel) = False Then
			Return False
		End If

		Return True
	End Function

	Public Sub SetDefault()
		myEnableReferLevel = "Off"
		myReferLevel = "0"
	End Sub

#End Region

#Region "プロパティ(XML)"
	''' <summary>
	''' EnableReferLevelプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsEnableReferLevel() As Boolean

		Get
			' Only the exact value "Off" reads as disabled.
			If (myEnableReferLevel = "Off") Then
				Return False
			End If
			Return True

		End Get

		Set(ByVal value As Boolean)

			If (value = True) Then
				myEnableReferLevel = "On"
			Else
				myEnableReferLevel = "Off"
			End If
		End Set

	End Property
#End Region


End Class

<XmlType(TypeName:="ReferLicenceGroup")> _
Public Class CUserReferLicenceGroup

#Region "Fields"
	Private myReferGroupNo As String
	Private myEnable As String
#End Region


#Region "Properties"
	Public Property ReferGroupNo() As String
		Get
			Return myReferGroupNo
		End Get
		Set(ByVal value As String)
			myReferGroupNo = value
		End Set
	End Property

	Public Property Enable() As String
		Get
			Return myEnable
		End Get
		Set(ByVal value As String)
			myEnable = value
		End Set
	End Property

#End Region

#Region "Constructor"
	Public Sub New()
		' A new or reset group has number "1" and is disabled. The collection's SetDefault creates
		' its 20 entries this way, so all of them carry number "1".
		myReferGroupNo = "1"
		myEnable = "Off"
	End Sub
#End Region

#Region "Method"
	Function Copy() As CUserReferLicenceGroup

		Dim ret As New CUserReferLicenceGroup

		With ret
			.ReferGroupNo = ReferGroupNo
			.Enable = Enable

		End With

		Return ret

	End Function

	Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
		If ReferGroupNo.Equals(objInfo.ReferGroupNo) = False Then
			Return False
		End If

		If Enable.Equals(objInfo.Enable) = False Then
			Return False
		End If

		Return True
	End Function

	Public Sub SetDefault()
		myReferGroupNo = "1"
		myEnable = "Off"
	End Sub

#End Region

#Region "プロパティ(XML)"
	''' <summary>
	''' Enableプロパティアクセサ(Boolean)
	''' </summary>
	<XmlIgnore()> _
	Public Property IsEnable() As Boolean

		Get
			' Any value other than "Off" reads as enabled.
			If (myEnable = "Off") Then
				Return False
			End If
			Return True

		End Get

		Set(ByVal value As Boolean)

			If (value = True) Then
				myEnable = "On"
			Else
				myEnable = "Off"
			End If
		End Set

	End Property
#End Region

End Class


End Namespace
