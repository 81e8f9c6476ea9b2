' Defines three setting holders. COutputProfile bundles text, photo and graphic output profiles
' and hands copying and comparison to each part. COutputTrayPriority keeps four text values and
' compares them exactly. CPanelTopMenuList is a typed, ordered list of panel top-menu entries
' whose Copy and Equals work entry by entry, and its Copy fills the new list with the entries' own
' copies rather than the same instances.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class COutputProfile

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Property"
	''' <summary>
	''' Each part starts as a new instance, so Copy and Equals can call into it without a null
	''' check, unless a caller assigns Nothing through the setter.
	''' </summary>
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
	''' Each part is duplicated through its own Copy, so the depth of the result depends on those
	''' part types.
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
	''' Parts are compared in the order text, photo, graphic, and the first unequal part returns
	''' False. The objInfo argument must not be Nothing.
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
Public Class COutputTrayPriority

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"

	''' <summary>
	''' All four values start as empty text rather than Nothing, so Equals can call String.Equals on
	''' them directly.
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
	''' String comparison is exact and case-sensitive, and the argument must not be Nothing.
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

Namespace AdminSetting.Permanent
''' <summary>
''' The list sits one namespace above the entry type it stores, so its entries are named through
''' Parameter.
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
	''' Builds a new list of entry copies in the same order, so the result shares no entries with
	''' this list.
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
	''' Both lists need the same length and equal entries at each index. Nothing gives False, and
	''' the same entries in another order compare unequal.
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

