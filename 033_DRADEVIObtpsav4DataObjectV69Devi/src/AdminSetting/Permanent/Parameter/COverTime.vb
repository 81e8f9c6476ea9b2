' Holds device admin parameters as plain text properties, one small class per setting group, so
' XML serialization writes every value as a string. Every class has a Copy that builds a new
' instance and assigns each property, and an Equals overload that compares the properties one by
' one with String.Equals and returns False at the first difference. COuterTelephone and COverTime
' also expose XmlIgnore Boolean views that convert their "True"/"False" text fields with CBool.
' CPanelTopMenu records one panel menu entry, and its SelectFunction constants name the functions
' such an entry can point to.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class COuterTelephone

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"
	''' <summary>
	''' A Boolean False assigned to a String becomes the text "False", so Sound starts as "False".
	''' IsSound reads and writes this same field.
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
	''' These constants are call times in seconds, kept as text. The CallTime setter does not check
	''' values against them, so any string is stored as given.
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
	''' <summary>
	''' A new instance reports CallTime "20" (CallTime_20sec).
	''' </summary>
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
	''' String.Equals is ordinal and case-sensitive, so Sound "False" against "false" returns False.
	''' objInfo must not be Nothing, because With dereferences it. If a property on Me is Nothing
	''' the call throws; Nothing on objInfo's side only gives False.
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

	''' <summary>
	''' XmlIgnore keeps this Boolean view out of the XML, so only the text Sound is written. The
	''' getter uses CBool, which accepts "True"/"False" in any case or numeric text and raises
	''' InvalidCastException for other text. The setter stores the Boolean converted to "True" or
	''' "False".
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsSound() As Boolean
		Get
			Return CBool(mySound)
		End Get
		Set(ByVal value As Boolean)
			mySound = value
		End Set
	End Property
#End Region

End Class
End Namespace

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Holds only a ProfileID, which is empty by default, so two new instances compare equal.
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
	''' Equality rests on ProfileID alone, compared as exact, case-sensitive text.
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
''' Same shape and rules as COutputGraphicProfile: one ProfileID text, copied and compared as is.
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
''' Same shape and rules as COutputGraphicProfile: one ProfileID text, copied and compared as is.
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
''' Hour and Minute are kept as text and start as "0" each. The setters take any string without
''' range checks.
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
	''' The comparison is textual, so Hour "0" and "00" count as different even though they are the
	''' same number.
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
''' Holds an on/off Enable, a Password and a PasswordEnable flag, all as text.
''' </summary>
Public Class COverTime

#Region "Constructor"

	Public Sub New()
	End Sub

#End Region

#Region "Property"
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
	''' Like Enable, this starts as the text "False", because the Boolean False is converted to a
	''' String.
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
	''' Password is compared exactly, so a difference in case or in trailing spaces makes the
	''' settings unequal.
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

	''' <summary>
	''' Both Boolean views are excluded from XML and go through CBool. For example, setting IsEnable
	''' to True stores "True" in Enable, and reading it back parses that text.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsEnable() As Boolean
		Get
			Return CBool(myEnable)
		End Get
		Set(ByVal value As Boolean)
			myEnable = value
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsPasswordEnable() As Boolean
		Get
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
''' One top menu slot. Index places it, SelectFunction picks what it opens, and the other properties
''' carry the target for the chosen function.
''' </summary>
Public Class CPanelTopMenu

#Region "Constructor"
	Public Sub New()
	End Sub
#End Region

#Region "Const For User - Select Function"
	''' <summary>
	''' The SelectFunction setter does not enforce these values. A new entry has SelectFunction ""
	''' rather than SelectFunction_None.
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
	''' Copies all 13 properties.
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
	''' Checks the same 13 properties as Copy, in a different order (OpenapiAppliName comes fifth).
	''' The order only decides which mismatch ends the check, not the result.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPanelTopMenu) As Boolean
		With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.SelectFunction.Equals(.SelectFunction) = False Then Return False
            If Me.Application.Equals(.Application) = False Then Return False
            If Me.CopySetting.Equals(.CopySetting) = False Then Return False
            If Me.OpenapiAppliName.Equals(.OpenapiAppliName) = False Then Return False
            If Me.ScanFax.Equals(.ScanFax) = False Then Return False
            If Me.SystemBox.Equals(.SystemBox) = False Then Return False
            If Me.CopyProgramId.Equals(.CopyProgramId) = False Then Return False
            If Me.CopyProgramIconId.Equals(.CopyProgramIconId) = False Then Return False
            If Me.ScanFaxProgramId.Equals(.ScanFaxProgramId) = False Then Return False
            If Me.ScanFaxProgramIconId.Equals(.ScanFaxProgramIconId) = False Then Return False
            If Me.OpenapiAppliListIconId.Equals(.OpenapiAppliListIconId) = False Then Return False
            If Me.OpenapiAppGroupId.Equals(.OpenapiAppGroupId) = False Then Return False
        End With
		Return True
	End Function
#End Region

End Class
End Namespace

