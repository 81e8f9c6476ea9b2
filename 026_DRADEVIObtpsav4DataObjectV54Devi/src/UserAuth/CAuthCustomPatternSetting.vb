' Groups a pattern selection, separate custom pattern settings for copy and for scan, and an
' On/Off string for the per-user pattern option. XmlSerializer writes the string;
' IsEveryUserPatternEnable is an XmlIgnore Boolean view over it that maps "On" to True. Copy and
' Equals delegate to the nested Parameter objects' own Copy and Equals and handle the string
' directly.
Imports System.Xml.Serialization

Namespace UserAuth
	Public Class CAuthCustomPatternSetting
		Private mySelect As New Parameter.CPatternSettingSelect
		Private myCopyCustomPattern As New Parameter.CCustomPatternSetting
		Private myScanCustomPattern As New Parameter.CCustomPatternSetting
		Private myEveryUserPatternEnable As String
		Public Const COMMON_ON As String = "On"		' Common value that means validity
		Public Const COMMON_OFF As String = "Off"	' Common value that means invalidity
		''' <summary>
		''' Serialized as element Select rather than SelectData, so renaming the property leaves the
		''' XML unchanged, while changing ElementName stops earlier XML from filling this property.
		''' </summary>
		<XmlElement(ElementName:="Select")> _
		Public Property SelectData() As Parameter.CPatternSettingSelect
			Get
				Return mySelect
			End Get
			Set(ByVal value As Parameter.CPatternSettingSelect)
				mySelect = value
			End Set
		End Property
		<XmlElement(ElementName:="CopyCustomPattern")> _
		Public Property CopyCustomPattern() As Parameter.CCustomPatternSetting
			Get
				Return myCopyCustomPattern
			End Get
			Set(ByVal value As Parameter.CCustomPatternSetting)
				myCopyCustomPattern = value
			End Set
		End Property
		<XmlElement(ElementName:="ScanCustomPattern")> _
		Public Property ScanCustomPattern() As Parameter.CCustomPatternSetting
			Get
				Return myScanCustomPattern
			End Get
			Set(ByVal value As Parameter.CCustomPatternSetting)
				myScanCustomPattern = value
			End Set
		End Property
		''' <summary>Value of Setting of every user pattern</summary>
		Public Property EveryUserPatternEnable() As String
			Get
				Return myEveryUserPatternEnable
			End Get
			Set(ByVal Value As String)
				myEveryUserPatternEnable = Value
			End Set
		End Property
		''' <summary>
		''' Starts the option at Off, so a new instance reads IsEveryUserPatternEnable as False and
		''' Equals does not meet a Nothing string.
		''' </summary>
		Public Sub New()
			myEveryUserPatternEnable = COMMON_OFF
		End Sub
		Public Function Copy() As CAuthCustomPatternSetting
			Dim Inf As New CAuthCustomPatternSetting()
			With Inf
				.SelectData = Me.SelectData.Copy()
				.CopyCustomPattern = Me.CopyCustomPattern.Copy()
				.ScanCustomPattern = Me.ScanCustomPattern.Copy()
				' The string can be shared between source and copy because .NET strings are
				' immutable.
				.EveryUserPatternEnable = Me.EveryUserPatternEnable
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
			With objInfo
				If Not Me.SelectData.Equals(.SelectData) Then Return False
				If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False
				If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False
				' String.Equals is ordinal and case-sensitive, so "On" and "on" count as different
				' values here.
				If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then Return False
			End With
			Return True
		End Function
		''' <summary>
		''' Availability of setting of every user pattern (It does not occur in the XML file)
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEveryUserPatternEnable() As Boolean
			Get
				' Only a value matching COMMON_ON reads as True; Off, empty, Nothing or any other
				' text, e.g. "Yes", reads as False.
				If Me.myEveryUserPatternEnable = COMMON_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter writes only one of the two constants, so after any assignment the
				' serialized string is On or Off.
				If Value Then
					Me.myEveryUserPatternEnable = COMMON_ON
				Else
					Me.myEveryUserPatternEnable = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
