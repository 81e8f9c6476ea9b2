' Defines XML-serializable setting classes for the permanent admin parameters: night-time
' printing, Openapi applications and groups, an outer telephone, output profiles, output time,
' tray priority, overtime and the panel top menu, plus typed CollectionBase lists of some of them.
' Every class keeps its values in private fields behind plain properties, and all leaf values are
' strings. Every class supplies a Copy that builds a new instance field by field and an Equals
' overload that compares field by field, returning False at the first difference. COutputProfile
' and the lists build new child objects through each child's own Copy and compare through each
' child's Equals. Flag-like settings are stored as text such as "On"/"Off" or "True"/"False" and
' read through XmlIgnore'd Boolean wrappers over the same field, so only the text form reaches the
' XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' Groups a PrintOn string with a start and an end CCommonTimeAccessValue; both time values are
	''' created with the instance, so neither starts as Nothing.
	''' </summary>
	Public Class CNightTime
		Private myPrintOn As String
		Public Property PrintOn() As String
			Get
				Return Me.myPrintOn
			End Get
			Set
				Me.myPrintOn = Value
			End Set
		End Property
		Private myStartTime As New Common.CCommonTimeAccessValue
		Public Property StartTime() As Common.CCommonTimeAccessValue
			Get
				Return Me.myStartTime
			End Get
			Set
				Me.myStartTime = Value
			End Set
		End Property
		Private myEndTime As New Common.CCommonTimeAccessValue
		Public Property EndTime() As Common.CCommonTimeAccessValue
			Get
				Return Me.myEndTime
			End Get
			Set
				Me.myEndTime = Value
			End Set
		End Property

		''' <summary>
		''' PrintOn starts as empty text rather than Nothing, so Equals can call PrintOn.Equals on a
		''' freshly built instance.
		''' </summary>
		Sub New()
			Me.myPrintOn = ""
		End Sub

		''' <summary>
		''' The string is carried over as-is because strings are immutable, while the two time
		''' values come from CCommonTimeAccessValue.Copy rather than being assigned by reference.
		''' </summary>
		Public Function Copy() As CNightTime
			Dim objCopy As New CNightTime()
			With objCopy
				.PrintOn = Me.PrintOn
				.StartTime = Me.StartTime.Copy()
				.EndTime = Me.EndTime.Copy()
			End With
			Return objCopy
		End Function

		''' <summary>
		''' This overloads, not overrides, Object.Equals: it is chosen only when the argument is
		''' typed as CNightTime, while GetHashCode and Object-typed comparisons keep reference
		''' identity. objInfo must not be Nothing, because the With block reads its members at once.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "on" and "On" count as different
				' values.
				If (Not Me.PrintOn.Equals(.PrintOn)) Then
					Return False
				End If
				If (Not Me.StartTime.Equals(.StartTime)) Then
					Return False
				End If
				If (Not Me.EndTime.Equals(.EndTime)) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds one Openapi application's icon-registration flag, its list name and its icon data; the
''' flag is stored as the text COMMON_ON or COMMON_OFF and defaults to off.
''' </summary>
Public Class COpenapiApp

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Property"
	''' <summary>
	''' Initialized from COMMON_OFF, which is declared further down; VB constants may be used before
	''' their declaration within the class.
	''' </summary>
	Private myIconRegistration As String = COMMON_OFF
	Public Property IconRegistration() As String
		Get
			Return myIconRegistration
		End Get
		Set(ByVal value As String)
			myIconRegistration = value
		End Set
	End Property

	' Openapi アプリケーション一覧の表示設定.
	Private myAppListName As String = "APP"
	Public Property AppListName() As String
		Get
			Return myAppListName
		End Get
		Set(ByVal value As String)
			myAppListName = value
		End Set
	End Property

	' アイコンデータ.
	Private myIconData As String = ""
	''' <summary>
	''' XmlIgnore keeps the icon data out of serialized XML, so an instance read back from XML has
	''' IconData = "". Copy and Equals still carry and compare it, so a round-tripped object with
	''' icon data no longer equals its source.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IconData() As String
		Get
			Return myIconData
		End Get
		Set(value As String)
			myIconData = value
		End Set
	End Property
#End Region

#Region "Methods"

	''' <summary>
	''' データコピー
	''' </summary>
	''' <returns>コピーデータ</returns>
	Public Function Copy() As COpenapiApp
		' All three fields are strings, so copying the references yields an independent object;
		' IsIconRegistration needs no copying because it reads the same field.
		Dim returnObj As New COpenapiApp
		With returnObj
			.IconRegistration = IconRegistration
			.AppListName = AppListName
			.IconData = IconData
		End With
		Return returnObj
	End Function

	''' <summary>
	''' 同値性チェック
	''' </summary>
	''' <param name="objInfo">比較元データ</param>
	''' <returns>True:同値, False:非同値</returns>
	Public Overloads Function Equals(ByVal objInfo As COpenapiApp) As Boolean
		' IconRegistration is compared as raw text, so "Off" and "" differ here even though
		' IsIconRegistration reads both as False.
		With objInfo
			If (Not Me.IconRegistration.Equals(.IconRegistration)) Then Return False
			If (Not Me.AppListName.Equals(.AppListName)) Then Return False
			If (Not Me.IconData.Equals(.IconData)) Then Return False
		End With
		Return True
	End Function

#End Region

#Region "Data Conversion Methods"

	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"

	''' <summary>
	''' A Boolean view over myIconRegistration, hidden from XML so only the string is written.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsIconRegistration() As Boolean
		Get
			' Only the exact text "On" reads as True; "Off", "on" or "" all read as False. The
			' field is the receiver of Equals here, so a Nothing value throws instead of reading
			' as False.
			If (Me.myIconRegistration.Equals(COMMON_ON)) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			' Writing normalizes the field: True stores "On" and False stores "Off", whatever text
			' was there before.
			If (value = True) Then
				Me.myIconRegistration = COMMON_ON
			Else
				Me.myIconRegistration = COMMON_OFF
			End If
		End Set
	End Property

#End Region
End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds one application group: a text Index defaulting to "0", icon-registration and enable flags
''' stored as "On"/"Off" text and defaulting to off, a group name, and icon data that is kept out of
''' XML.
''' </summary>
Public Class COpenapiAppGroup

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Property"
	Private myIndex As String = "0"
	Public Property Index() As String
		Get
			Return myIndex
		End Get
		Set(ByVal value As String)
			myIndex = value
		End Set
	End Property

	Private myIconRegistration As String = COMMON_OFF
	Public Property IconRegistration() As String
		Get
			Return myIconRegistration
		End Get
		Set(ByVal value As String)
			myIconRegistration = value
		End Set
	End Property

	Private myEnable As String = COMMON_OFF
	Public Property Enable() As String
		Get
			Return myEnable
		End Get
		Set(ByVal value As String)
			myEnable = value
		End Set
	End Property

	Private myGroupName As String = ""
	Public Property GroupName() As String
		Get
			Return myGroupName
		End Get
		Set(ByVal value As String)
			myGroupName = value
		End Set
	End Property

	' アイコンデータ.
	Private myIconData As String = ""
	''' <summary>
	''' As in COpenapiApp, IconData is not serialized but is still copied by Copy and compared by
	''' Equals.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IconData() As String
		Get
			Return myIconData
		End Get
		Set(value As String)
			myIconData = value
		End Set
	End Property
#End Region

#Region "Methods"

	''' <summary>
	''' データコピー
	''' </summary>
	''' <returns>コピーデータ</returns>
	Public Function Copy() As COpenapiAppGroup
		' Every field is a string, so a member-by-member copy gives an object that shares nothing
		' mutable with this one.
		Dim returnObj As New COpenapiAppGroup
		With returnObj
			.Index = Index
			.IconRegistration = IconRegistration
			.Enable = Enable
			.GroupName = GroupName
			.IconData = IconData
		End With
		Return returnObj
	End Function

	''' <summary>
	''' 同値性チェック
	''' </summary>
	''' <param name="objInfo">比較元データ</param>
	''' <returns>True:同値, False:非同値</returns>
	Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean
		' The five fields are compared in declaration order. Index is text, so "1" and "01" make
		' two groups unequal even if they mean the same position.
		With objInfo
			If (Not Me.Index.Equals(.Index)) Then Return False
			If (Not Me.IconRegistration.Equals(.IconRegistration)) Then Return False
			If (Not Me.Enable.Equals(.Enable)) Then Return False
			If (Not Me.GroupName.Equals(.GroupName)) Then Return False
			If (Not Me.IconData.Equals(.IconData)) Then Return False
		End With
		Return True
	End Function

#End Region

#Region "Data Conversion Methods"

	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsIconRegistration() As Boolean
		Get
			' The constant is the receiver here, so a Nothing field reads as False instead of
			' throwing; only the exact text "On" gives True.
			If (COMMON_ON.Equals(Me.myIconRegistration)) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If (value = True) Then
				Me.myIconRegistration = COMMON_ON
			Else
				Me.myIconRegistration = COMMON_OFF
			End If
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsEnable() As Boolean
		Get
			' Goes through the Enable property rather than the field, with the same result: True
			' only for the exact text "On".
			If (Me.Enable.Equals(COMMON_ON)) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			' Stores COMMON_ON or COMMON_OFF through Enable, replacing any other text held before.
			If (value = True) Then
				Me.Enable = COMMON_ON
			Else
				Me.Enable = COMMON_OFF
			End If
		End Set
	End Property

#End Region
End Class
End Namespace
Namespace AdminSetting.Permanent
''' <summary>
''' A strongly typed list of COpenapiAppGroup built on CollectionBase; Item and the methods below
''' cast to and from the untyped inner List.
''' </summary>
Public Class COpenapiAppGroupList
	Inherits CollectionBase

#Region "Property"

	''' <summary>
	''' Index is zero-based; a value outside 0 to Count-1 makes the inner list raise
	''' ArgumentOutOfRangeException.
	''' </summary>
	Default Public Overloads Property Item(ByVal index As Integer) As Parameter.COpenapiAppGroup
		Get
			Return CType((Me.List.Item(index)), Parameter.COpenapiAppGroup)
		End Get
		Set(ByVal value As Parameter.COpenapiAppGroup)
			Me.List.Item(index) = value
		End Set
	End Property

#End Region

#Region "Methods(Functions)"

	''' <summary>
	''' Returns the zero-based position of the new item. CollectionBase's default OnValidate rejects
	''' Nothing with ArgumentNullException.
	''' </summary>
	Public Overloads Function Add(ByVal value As Parameter.COpenapiAppGroup) As Integer
		Return (Me.List.Add(value))
	End Function

	''' <summary>
	''' Matches by reference: the inner list uses Object.Equals, which these classes do not
	''' override, so a separate group with identical values gives -1.
	''' </summary>
	Public Overloads Function IndexOf(ByVal value As Parameter.COpenapiAppGroup) As Integer
		Return (Me.List.IndexOf(value))
	End Function

	Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiAppGroup)
		Me.List.Insert(index, value)
	End Sub

	''' <summary>
	''' Also matches by reference; CollectionBase throws ArgumentException when that exact object is
	''' not in the list.
	''' </summary>
	Public Overloads Sub Remove(ByVal value As Parameter.COpenapiAppGroup)
		Me.List.Remove(value)
	End Sub

	Public Overloads Function Contains(ByVal value As Parameter.COpenapiAppGroup) As Boolean
		Return (Me.List.Contains(value))
	End Function

	''' <summary>
	''' Replaces each element by its own Copy, in the same order, so editing a group in the copy
	''' leaves the original list untouched. An empty list gives an empty copy.
	''' </summary>
	Public Function Copy() As COpenapiAppGroupList
		Dim objCopy As New COpenapiAppGroupList()
		Dim i As Integer
		For i = 0 To Count - 1
			objCopy.Add(Me.Item(i).Copy())
		Next
		Return objCopy
	End Function

	''' <summary>
	''' A Nothing argument returns False, a count mismatch returns False without looking at
	''' elements, and two empty lists are equal. The check is order-sensitive: the same groups in a
	''' different order are unequal.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
		If (objInfo Is Nothing) Then Return False

		If (objInfo.Count <> Count) Then Return False

		Dim i As Integer
		For i = 0 To Count - 1
			' Calls the argument's element Equals with this list's element. Because Item is typed,
			' the COpenapiAppGroup overload is chosen, so elements are compared by value rather
			' than by reference.
			If (Not objInfo.Item(i).Equals(Me.Item(i))) Then Return False
		Next
		Return True
	End Function

#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Pairs a text Index with a Name, both defaulting to empty text.
''' </summary>
Public Class COpenapiApplicationEntry

#Region "Property"
	' Index.
	Private myIndex As String = ""
	Public Property Index() As String
		Get
			Return myIndex
		End Get
		Set(ByVal value As String)
			myIndex = value
		End Set
	End Property

	' Name.
	Private _Name As String = ""
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set(ByVal value As String)
			_Name = value
		End Set
	End Property
#End Region

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Method"
	Public Function Copy() As COpenapiApplicationEntry
		Dim objCopy As New COpenapiApplicationEntry()
		With objCopy
			.Index = Me.Index
			.Name = Me.Name
		End With

		Return objCopy
	End Function

	''' <summary>
	''' objInfo must not be Nothing; Index is compared before Name, both as ordinal text.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
		With objInfo
			If Me.Index.Equals(.Index) = False Then Return False
			If Me.Name.Equals(.Name) = False Then Return False
		End With
		Return True
	End Function
#End Region

End Class

''' <summary>
''' XmlType gives XmlSerializer the type name OpenapiApplicationEntryList in place of the class
''' name.
''' </summary>
<XmlType(TypeName:="OpenapiApplicationEntryList")> _
Public Class COpenapiApplicationEntryList
	Inherits CollectionBase

#Region "Property"

	''' <summary>
	''' XmlSerializer needs a typed Integer indexer like this one on a CollectionBase type to learn
	''' the item type it writes and reads.
	''' </summary>
	<XmlElement(ElementName:="OpenapiApplicationEntry")> _
	Default Public Overloads Property Item(ByVal index As Integer) As COpenapiApplicationEntry
		Get
			Return CType((Me.List.Item(index)), COpenapiApplicationEntry)
		End Get
		Set(ByVal value As COpenapiApplicationEntry)
			Me.List.Item(index) = value
		End Set
	End Property

#End Region

#Region "Methods(Functions)"

	Public Overloads Function Add(ByVal value As COpenapiApplicationEntry) As Integer
		Return (Me.List.Add(value))
	End Function

	Public Overloads Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
		Return (Me.List.IndexOf(value))
	End Function

	Public Overloads Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
		Me.List.Insert(index, value)
	End Sub

	Public Overloads Sub Remove(ByVal value As COpenapiApplicationEntry)
		Me.List.Remove(value)
	End Sub

	Public Overloads Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
		Return (Me.List.Contains(value))
	End Function

	''' <summary>
	''' Each entry is copied through COpenapiApplicationEntry.Copy, so the new list holds new
	''' entries in the same positions.
	''' </summary>
	Public Function Copy() As COpenapiApplicationEntryList
		Dim objCopy As New COpenapiApplicationEntryList()
		Dim i As Integer
		For i = 0 To Count - 1
			objCopy.Add(Me.Item(i).Copy())
		Next
		Return objCopy
	End Function

	''' <summary>
	''' Lists are equal only when they have the same count and pairwise-equal entries in the same
	''' positions; a Nothing argument gives False.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
		If (objInfo Is Nothing) Then Return False

		If (objInfo.Count <> Count) Then Return False

		Dim i As Integer
		For i = 0 To Count - 1
			If (Not objInfo.Item(i).Equals(Me.Item(i))) Then Return False
		Next
		Return True
	End Function

#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent
''' <summary>
''' A typed CollectionBase list of COpenapiApp with the same add, find, copy and compare pattern as
''' the group list.
''' </summary>
Public Class COpenapiAppList
	Inherits CollectionBase

#Region "Property"

	Default Public Overloads Property Item(ByVal index As Integer) As Parameter.COpenapiApp
		Get
			Return CType((Me.List.Item(index)), Parameter.COpenapiApp)
		End Get
		Set(ByVal value As Parameter.COpenapiApp)
			Me.List.Item(index) = value
		End Set
	End Property

#End Region

#Region "Methods(Functions)"

	Public Overloads Function Add(ByVal value As Parameter.COpenapiApp) As Integer
		Return (Me.List.Add(value))
	End Function

	Public Overloads Function IndexOf(ByVal value As Parameter.COpenapiApp) As Integer
		Return (Me.List.IndexOf(value))
	End Function

	Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiApp)
		Me.List.Insert(index, value)
	End Sub

	Public Overloads Sub Remove(ByVal value As Parameter.COpenapiApp)
		Me.List.Remove(value)
	End Sub

	Public Overloads Function Contains(ByVal value As Parameter.COpenapiApp) As Boolean
		' Contains, like IndexOf and Remove, tests object identity, not the field comparison done
		' by COpenapiApp.Equals.
		Return (Me.List.Contains(value))
	End Function

	Public Function Copy() As COpenapiAppList
		Dim objCopy As New COpenapiAppList()
		Dim i As Integer
		For i = 0 To Count - 1
			' Each application is copied through COpenapiApp.Copy, so the copy carries IconData
			' too.
			objCopy.Add(Me.Item(i).Copy())
		Next
		Return objCopy
	End Function

	''' <summary>
	''' Elements are compared with COpenapiApp.Equals, which includes IconData, so two lists that
	''' differ only in icon data are unequal.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
		If (objInfo Is Nothing) Then Return False

		If (objInfo.Count <> Count) Then Return False

		Dim i As Integer
		For i = 0 To Count - 1
			If (Not objInfo.Item(i).Equals(Me.Item(i))) Then Return False
		Next
		Return True
	End Function

#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds a Sound flag kept as "True"/"False" text and a CallTime in seconds kept as text,
''' defaulting to "20".
''' </summary>
Public Class COuterTelephone

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"
	''' <summary>
	''' The Boolean literal False is converted to the string "False" at initialization, so Sound
	''' starts as the text "False".
	''' </summary>
	Private mySound As String = False
	Public Property Sound() As String
		Get
			Return Me.mySound
		End Get
		Set(ByVal value As String)
			Me.mySound = value
		End Set
	End Property

	''' <summary>
	''' Call-time choices in seconds. CallTime holds its value as text, and its setter does not
	''' check the value against this set.
	''' </summary>
	Public Const CallTime_5sec As String = "5"
	Public Const CallTime_10sec As String = "10"
	Public Const CallTime_15sec As String = "15"
	Public Const CallTime_20sec As String = "20"
	Public Const CallTime_25sec As String = "25"
	Public Const CallTime_30sec As String = "30"
	Public Const CallTime_60sec As String = "60"
	Public Const CallTime_90sec As String = "90"
	Public Const CallTime_120sec As String = "120"
	Public Const CallTime_150sec As String = "150"
	Public Const CallTime_180sec As String = "180"
	Public Const CallTime_210sec As String = "210"
	Public Const CallTime_240sec As String = "240"
	Private myCallTime As String = CallTime_20sec
	Public Property CallTime() As String
		Get
			Return Me.myCallTime
		End Get
		Set(ByVal value As String)
			Me.myCallTime = value
		End Set
	End Property

#End Region

#Region "Methods"

	Public Function Copy() As COuterTelephone
		Dim objCopy As New COuterTelephone
		With objCopy
			.Sound = Me.Sound
			.CallTime = Me.CallTime
		End With
		Return objCopy
	End Function

	''' <summary>
	''' Both values are compared as exact text, so "False" and "0" differ here even though IsSound
	''' reads both as False. objInfo must not be Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COuterTelephone) As Boolean
		With objInfo
			If Me.Sound.Equals(.Sound) = False Then Return False
			If Me.CallTime.Equals(.CallTime) = False Then Return False
		End With
		Return True
	End Function

#End Region

#Region "Data Conversion Methods"

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsSound() As Boolean
		Get
			' CBool parses the stored text: "True" gives True and "False" gives False, while text
			' that is neither a Boolean nor a number throws InvalidCastException.
			Return CBool(mySound)
		End Get
		Set(ByVal value As Boolean)
			' Assigning a Boolean to the String field stores "True" or "False", the form the
			' getter parses back.
			mySound = value
		End Set
	End Property
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds one graphic profile identifier as text, empty by default.
''' </summary>
Public Class COutputGraphicProfile

#Region "Property"
	Private myProfileID As String = ""
	Public Property ProfileID() As String
		Get
			Return Me.myProfileID
		End Get
		Set(ByVal value As String)
			Me.myProfileID = value
		End Set
	End Property
#End Region

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Method"
	Public Function Copy() As COutputGraphicProfile
		Dim objCopy As New COutputGraphicProfile
		With objCopy
			.ProfileID = Me.ProfileID
		End With
		Return objCopy
	End Function

	''' <summary>
	''' objInfo must not be Nothing; the identifiers are compared as exact ordinal text.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean
		With objInfo
			If Me.ProfileID.Equals(.ProfileID) = False Then Return False
		End With
		Return True
	End Function
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds one photo profile identifier as text, empty by default, with the same copy and compare
''' rules as the graphic profile.
''' </summary>
Public Class COutputPhotoProfile

#Region "Property"
	Private myProfileID As String = ""
	Public Property ProfileID() As String
		Get
			Return Me.myProfileID
		End Get
		Set(ByVal value As String)
			Me.myProfileID = value
		End Set
	End Property
#End Region

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Method"

	Public Function Copy() As COutputPhotoProfile
		Dim objCopy As New COutputPhotoProfile
		With objCopy
			.ProfileID = Me.ProfileID
		End With
		Return objCopy
	End Function

	Public Overloads Function Equals(ByVal objInfo As COutputPhotoProfile) As Boolean
		With objInfo
			If Me.ProfileID.Equals(.ProfileID) = False Then Return False
		End With
		Return True
	End Function

#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Bundles the text, photo and graphic output profiles; each one is created with the instance, so
''' none starts as Nothing.
''' </summary>
Public Class COutputProfile

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Property"
	Private myOutputTextProfile As New COutputTextProfile
	Public Property OutputTextProfile() As COutputTextProfile
		Get
			Return myOutputTextProfile
		End Get
		Set(ByVal value As COutputTextProfile)
			myOutputTextProfile = value
		End Set
	End Property

	Private myOutputPhotoProfile As New COutputPhotoProfile
	Public Property OutputPhotoProfile() As COutputPhotoProfile
		Get
			Return myOutputPhotoProfile
		End Get
		Set(ByVal value As COutputPhotoProfile)
			myOutputPhotoProfile = value
		End Set
	End Property

	Private myOutputGraphicProfile As New COutputGraphicProfile
	Public Property OutputGraphicProfile() As COutputGraphicProfile
		Get
			Return myOutputGraphicProfile
		End Get
		Set(ByVal value As COutputGraphicProfile)
			myOutputGraphicProfile = value
		End Set
	End Property
#End Region

#Region "Methods"

	''' <summary>
	''' Copies each child through its own Copy, so the result holds three new profile objects
	''' instead of shared references, and changing a ProfileID on the copy leaves the original
	''' alone.
	''' </summary>
	Public Function Copy() As COutputProfile
		Dim objCopy As New COutputProfile()
		With objCopy
			.OutputTextProfile = Me.OutputTextProfile.Copy()
			.OutputPhotoProfile = Me.OutputPhotoProfile.Copy()
			.OutputGraphicProfile = Me.OutputGraphicProfile.Copy()
		End With
		Return objCopy
	End Function

	''' <summary>
	''' Delegates to each child's Equals in text, photo, graphic order; objInfo and this object's
	''' three children must all be non-Nothing for the calls to succeed.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COutputProfile) As Boolean
		With objInfo
			If Me.OutputTextProfile.Equals(.OutputTextProfile) = False Then Return False
			If Me.OutputPhotoProfile.Equals(.OutputPhotoProfile) = False Then Return False
			If Me.OutputGraphicProfile.Equals(.OutputGraphicProfile) = False Then Return False
		End With
		Return True
	End Function
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds one text profile identifier, empty by default; its Copy and Equals work like the other
''' single-identifier profiles.
''' </summary>
Public Class COutputTextProfile

#Region "Property"
	Private myProfileID As String = ""
	Public Property ProfileID() As String
		Get
			Return Me.myProfileID
		End Get
		Set(ByVal value As String)
			Me.myProfileID = value
		End Set
	End Property
#End Region

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Method"

	Public Function Copy() As COutputTextProfile
		Dim objCopy As New COutputTextProfile
		With objCopy
			.ProfileID = Me.ProfileID
		End With
		Return objCopy
	End Function

	Public Overloads Function Equals(ByVal objInfo As COutputTextProfile) As Boolean
		With objInfo
			If Me.ProfileID.Equals(.ProfileID) = False Then Return False
		End With
		Return True
	End Function

#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds an hour and a minute as text, each defaulting to "0".
''' </summary>
Public Class COutputTimeSetting

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"

	Private myHour As String = "0"
	Public Property Hour() As String
		Get
			Return Me.myHour
		End Get
		Set(ByVal Value As String)
			Me.myHour = Value
		End Set
	End Property

	Private myMinute As String = "0"
	Public Property Minute() As String
		Get
			Return Me.myMinute
		End Get
		Set(ByVal Value As String)
			Me.myMinute = Value
		End Set
	End Property

#End Region

	Public Function Copy() As COutputTimeSetting
		Dim objCopy As New COutputTimeSetting
		With objCopy
			.Hour = Me.Hour
			.Minute = Me.Minute
		End With
		Return objCopy
	End Function

	''' <summary>
	''' Compares text, not numbers, so two settings for the same time written as "9" and "09" are
	''' unequal.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
		With objInfo
			If Me.Hour.Equals(.Hour) = False Then Return False
			If Me.Minute.Equals(.Minute) = False Then Return False
		End With
		Return True
	End Function
End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds four text settings for copy, print, fax and print-list output, all empty by default.
''' </summary>
Public Class COutputTrayPriority

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"

	''' <summary>
	''' A property named Copy would clash with the Copy method, so this field is exposed as
	''' CopyInfo.
	''' </summary>
	Private myCopy As String = ""
	Public Property CopyInfo() As String
		Get
			Return Me.myCopy
		End Get
		Set(ByVal value As String)
			Me.myCopy = value
		End Set
	End Property

	Private myPrint As String = ""
	Public Property Print() As String
		Get
			Return Me.myPrint
		End Get
		Set(ByVal value As String)
			Me.myPrint = value
		End Set
	End Property

	Private myFax As String = ""
	Public Property Fax() As String
		Get
			Return Me.myFax
		End Get
		Set(ByVal value As String)
			Me.myFax = value
		End Set
	End Property

	Private myPrintList As String = ""
	Public Property PrintList() As String
		Get
			Return Me.myPrintList
		End Get
		Set(ByVal value As String)
			Me.myPrintList = value
		End Set
	End Property

#End Region

#Region "Methods"

	Public Function Copy() As COutputTrayPriority
		Dim objCopy As New COutputTrayPriority
		With objCopy
			.CopyInfo = Me.CopyInfo
			.Print = Me.Print
			.Fax = Me.Fax
			.PrintList = Me.PrintList
		End With
		Return objCopy
	End Function

	''' <summary>
	''' All four values are compared in declaration order as exact text; objInfo must not be
	''' Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
		With objInfo
			If Me.CopyInfo.Equals(.CopyInfo) = False Then Return False
			If Me.Print.Equals(.Print) = False Then Return False
			If Me.Fax.Equals(.Fax) = False Then Return False
			If Me.PrintList.Equals(.PrintList) = False Then Return False
		End With
		Return True
	End Function
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds an enable flag and a password-enable flag as "True"/"False" text, together with a password
''' string.
''' </summary>
Public Class COverTime

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"
	''' <summary>
	''' Starts as the text "False", which IsEnable parses to False.
	''' </summary>
	Private myEnable As String = "False"
	Public Property Enable() As String
		Get
			Return Me.myEnable
		End Get
		Set(ByVal value As String)
			Me.myEnable = value
		End Set
	End Property
	Private myPassword As String = ""
	Public Property Password() As String
		Get
			Return Me.myPassword
		End Get
		Set(ByVal value As String)
			Me.myPassword = value
		End Set
	End Property
	''' <summary>
	''' The Boolean False is converted to the text "False" here, matching myEnable's default.
	''' </summary>
	Private myPasswordEnable As String = False
	Public Property PasswordEnable() As String
		Get
			Return Me.myPasswordEnable
		End Get
		Set(ByVal value As String)
			Me.myPasswordEnable = value
		End Set
	End Property
#End Region

#Region "Methods"

	Public Function Copy() As COverTime
		Dim objCopy As New COverTime
		With objCopy
			.Enable = Me.Enable
			.Password = Me.Password
			.PasswordEnable = Me.PasswordEnable
		End With
		Return objCopy
	End Function

	''' <summary>
	''' Enable, Password and PasswordEnable are compared as exact text, so "False" written by
	''' IsEnable and a hand-set "0" differ here even though both parse to False.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As COverTime) As Boolean
		With objInfo
			If Me.Enable.Equals(.Enable) = False Then Return False
			If Me.Password.Equals(.Password) = False Then Return False
			If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
		End With
		Return True
	End Function
#End Region

#Region "Data Conversion Methods"

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsEnable() As Boolean
		Get
			' CBool reads the stored text; a value that is neither Boolean nor numeric text throws
			' InvalidCastException.
			Return CBool(myEnable)
		End Get
		Set(ByVal value As Boolean)
			' The Boolean is stored as "True" or "False" text, the form the getter reads back.
			myEnable = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsPasswordEnable() As Boolean
		Get
			' Parses myPasswordEnable in the same way as IsEnable parses myEnable.
			Return CBool(myPasswordEnable)
		End Get
		Set(ByVal value As Boolean)
			myPasswordEnable = value
		End Set
	End Property
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Describes one panel top-menu entry: an Index, the chosen function in SelectFunction, and text
''' fields for the application, copy and scan/fax settings and programs, the system box, and the
''' Openapi app, list icon and group.
''' </summary>
Public Class CPanelTopMenu

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Const For User - Select Function"
	''' <summary>
	''' These are the values meant for SelectFunction. The property itself accepts any text and
	''' starts as empty text, not as SelectFunction_None.
	''' </summary>
	Public Const SelectFunction_ApplicationFunction As String = "ApplicationFunction"
	Public Const SelectFunction_CopyFunction As String = "CopyFunction"
	Public Const SelectFunction_ScanFaxFunction As String = "ScanFaxFunction"
	Public Const SelectFunction_SystemBox As String = "SystemBox"
	Public Const SelectFunction_CopySettingMemory As String = "CopySettingMemory"
	Public Const SelectFunction_ScanFaxSettingMemory As String = "ScanFaxSettingMemory"
	Public Const SelectFunction_OpenapiAppli As String = "OpenapiAppli"
	Public Const SelectFunction_OpenapiAppliList As String = "OpenapiAppliList"
	Public Const SelectFunction_OpenapiAppGroupt As String = "OpenapiAppGroup"
	Public Const SelectFunction_None As String = "None"
#End Region

#Region "Property"
    Private myIndex As String = ""
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal value As String)
            Me.myIndex = value
        End Set
    End Property

    Private mySelectFunction As String = ""
	Public Property SelectFunction() As String
		Get
			Return Me.mySelectFunction
		End Get
		Set(ByVal value As String)
			Me.mySelectFunction = value
		End Set
	End Property

	Private myApplication As String = ""
	Public Property Application() As String
		Get
			Return Me.myApplication
		End Get
		Set(ByVal value As String)
			Me.myApplication = value
		End Set
	End Property

	Private myCopySetting As String = ""
	Public Property CopySetting() As String
		Get
			Return Me.myCopySetting
		End Get
		Set(ByVal value As String)
			Me.myCopySetting = value
		End Set
	End Property

    Private myScanFax As String = ""
    Public Property ScanFax() As String
        Get
            Return Me.myScanFax
        End Get
        Set(ByVal value As String)
            Me.myScanFax = value
        End Set
    End Property

    Private mySystemBox As String = ""
    Public Property SystemBox() As String
        Get
            Return Me.mySystemBox
        End Get
        Set(ByVal value As String)
            Me.mySystemBox = value
        End Set
    End Property

    Private myCopyProgramId As String = ""
	Public Property CopyProgramId() As String
		Get
			Return myCopyProgramId
		End Get
		Set(ByVal value As String)
            myCopyProgramId = value
		End Set
	End Property

	Private myCopyProgramIconId As String = ""
	Public Property CopyProgramIconId() As String
		Get
			Return myCopyProgramIconId
		End Get
		Set(ByVal value As String)
            myCopyProgramIconId = value
        End Set
	End Property

	Private myScanFaxProgramId As String = ""
	Public Property ScanFaxProgramId() As String
		Get
            Return myScanFaxProgramId
		End Get
		Set(ByVal value As String)
            myScanFaxProgramId = value
        End Set
	End Property

	Private myScanFaxProgramIconId As String = ""
	Public Property ScanFaxProgramIconId() As String
		Get
            Return myScanFaxProgramIconId
		End Get
		Set(ByVal value As String)
            myScanFaxProgramIconId = value
        End Set
	End Property

	Private myOpenapiAppliName As String = ""
	Public Property OpenapiAppliName() As String
		Get
			Return myOpenapiAppliName
		End Get
		Set(ByVal value As String)
			myOpenapiAppliName = value
		End Set
	End Property

	Private myOpenapiAppliListIconId As String = ""
	Public Property OpenapiAppliListIconId() As String
		Get
			Return myOpenapiAppliListIconId
		End Get
		Set(ByVal value As String)
			myOpenapiAppliListIconId = value
		End Set
	End Property

	Private myOpenapiAppGroupId As String = ""
	Public Property OpenapiAppGroupId() As String
		Get
			Return myOpenapiAppGroupId
		End Get
		Set(ByVal value As String)
			myOpenapiAppGroupId = value
		End Set
	End Property
#End Region


#Region "Methods"
	''' <summary>
	''' Copies all thirteen fields by reference, which is enough because every field is a string; a
	''' field added to the class must be added here and to Equals as well.
	''' </summary>
	Public Function Copy() As CPanelTopMenu
		Dim objCopy As New CPanelTopMenu
		With objCopy
            .Index = Me.Index
            .SelectFunction = Me.SelectFunction
			.Application = Me.Application
            .CopySetting = Me.CopySetting
            .ScanFax = Me.ScanFax
            .SystemBox = Me.SystemBox
            .CopyProgramId = Me.CopyProgramId
            .CopyProgramIconId = Me.CopyProgramIconId
            .ScanFaxProgramId = Me.ScanFaxProgramId
            .ScanFaxProgramIconId = Me.ScanFaxProgramIconId
            .OpenapiAppliName = Me.OpenapiAppliName
			.OpenapiAppliListIconId = Me.OpenapiAppliListIconId
			.OpenapiAppGroupId = Me.OpenapiAppGroupId
		End With
		Return objCopy
	End Function

	''' <summary>
	''' Returns False at the first of the thirteen fields whose text differs. Fields unrelated to
	''' the selected function are still compared, so two menus selecting the same function but
	''' holding different leftover ids are unequal.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPanelTopMenu) As Boolean
		With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.SelectFunction.Equals(.SelectFunction) = False Then Return False
            If Me.Application.Equals(.Application) = False Then Return False
            If Me.CopySetting.Equals(.CopySetting) = False Then Return False
            If Me.ScanFax.Equals(.ScanFax) = False Then Return False
            If Me.SystemBox.Equals(.SystemBox) = False Then Return False
            If Me.CopyProgramId.Equals(.CopyProgramId) = False Then Return False
            If Me.CopyProgramIconId.Equals(.CopyProgramIconId) = False Then Return False
            If Me.ScanFaxProgramId.Equals(.ScanFaxProgramId) = False Then Return False
            If Me.ScanFaxProgramIconId.Equals(.ScanFaxProgramIconId) = False Then Return False
            If Me.OpenapiAppliName.Equals(.OpenapiAppliName) = False Then Return False
            If Me.OpenapiAppliListIconId.Equals(.OpenapiAppliListIconId) = False Then Return False
            If Me.OpenapiAppGroupId.Equals(.OpenapiAppGroupId) = False Then Return False
        End With
		Return True
	End Function
#End Region

End Class
End Namespace
Namespace AdminSetting.Permanent
''' <summary>
''' A typed CollectionBase list of CPanelTopMenu; it reaches the inherited List without Me, which
''' behaves the same as in the other lists.
''' </summary>
Public Class CPanelTopMenuList
	Inherits CollectionBase

#Region "Property"

	Default Public Overloads Property Item(ByVal index As Integer) As Parameter.CPanelTopMenu
		Get
			Return CType(List.Item(index), Parameter.CPanelTopMenu)
		End Get
		Set(ByVal Value As Parameter.CPanelTopMenu)
			List.Item(index) = Value
		End Set
	End Property

#End Region

#Region "Methods(Functions)"

	Public Overloads Function Add(ByVal value As Parameter.CPanelTopMenu) As Integer
		Return (List.Add(value))
	End Function

	''' <summary>
	''' Finds by reference through Object.Equals, so a separate menu with identical values gives -1.
	''' </summary>
	Public Overloads Function IndexOf(ByVal value As Parameter.CPanelTopMenu) As Integer
		Return (List.IndexOf(value))
	End Function

	Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPanelTopMenu)
		List.Insert(index, value)
	End Sub

	Public Overloads Sub Remove(ByVal value As Parameter.CPanelTopMenu)
		List.Remove(value)
	End Sub

	Public Overloads Function Contains(ByVal value As Parameter.CPanelTopMenu) As Boolean
		Return (List.Contains(value))
	End Function

	''' <summary>
	''' Each menu is copied through CPanelTopMenu.Copy, keeping the order, so entries are positioned
	''' as in the source.
	''' </summary>
	Public Function Copy() As CPanelTopMenuList
		Dim objCopy As New CPanelTopMenuList()
		Dim i As Integer
		For i = 0 To Count - 1
			objCopy.Add(Me.Item(i).Copy())
		Next
		Return objCopy
	End Function

	''' <summary>
	''' A Nothing argument or a different count returns False. Otherwise menus are compared position
	''' by position with the typed Equals, so reordering entries makes the lists unequal.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean
		If (objInfo Is Nothing) Then Return False

		If (objInfo.Count <> Count) Then Return False

		Dim i As Integer
		For i = 0 To Count - 1
			If (Not objInfo.Item(i).Equals(Me.Item(i))) Then Return False
		Next
		Return True
	End Function
#End Region

End Class
End Namespace
