' Holds the permanent image-adjustment settings: one CDensityShift object and three strings, which
' start as a fresh CDensityShift and empty strings. Copy builds a new instance, duplicates the
' density shift through that object's own copy method and shares the immutable strings. Equals
' checks the four members in turn and returns False at the first one that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CPermanentImageAdjust
	Private myDensityShift As New CDensityShift
	Private myLevelType As String = String.Empty
	Private myAeLevel As String = String.Empty
	Private myAcsLevel As String = String.Empty

	Public Property DensityShift() As CDensityShift
		Get
			Return myDensityShift
		End Get
		Set(ByVal Value As CDensityShift)
			myDensityShift = Value
		End Set
	End Property
	Public Property LevelType() As String
		Get
			Return myLevelType
		End Get
		Set(ByVal Value As String)
			myLevelType = Value
		End Set
	End Property
	Public Property AeLevel() As String
		Get
			Return myAeLevel
		End Get
		Set(ByVal Value As String)
			myAeLevel = Value
		End Set
	End Property
	Public Property AcsLevel() As String
		Get
			Return myAcsLevel
		End Get
		Set(ByVal Value As String)
			myAcsLevel = Value
		End Set
	End Property

	Public Function Copy() As CPermanentImageAdjust
		Dim objInfo As New CPermanentImageAdjust
		objInfo.DensityShift = Me.DensityShift.copy
		objInfo.LevelType = Me.LevelType
		objInfo.AeLevel = Me.AeLevel
		objInfo.AcsLevel = Me.AcsLevel
		' Assigning to the function name sets the return value, so clearing the local variable on
		' the next line leaves the returned reference intact.
		Copy = objInfo
		objInfo = Nothing
	End Function
	''' <summary>
	''' objInfo and every member on both sides must not be Nothing, because each comparison calls
	''' Equals on them; string matching is ordinal and case-sensitive.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
		With objInfo
			If Not (Me.DensityShift.Equals(.DensityShift)) Then
				Return False
			ElseIf Not (Me.LevelType.Equals(.LevelType)) Then
				Return False
			ElseIf Not (Me.AeLevel.Equals(.AeLevel)) Then
				Return False
			ElseIf Not (Me.AcsLevel.Equals(.AcsLevel)) Then
				Return False
			End If
		End With
		Return True
	End Function
End Class
End Namespace
