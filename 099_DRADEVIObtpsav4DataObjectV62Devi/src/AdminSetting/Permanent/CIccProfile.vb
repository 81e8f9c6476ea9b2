' Groups an input, an output and a simulation profile object, all three created in the
' constructor. Copy builds a new instance and replaces each part with the matching part's Copy.
' Equals checks input, then output, then simulation, returning False at the first mismatch.
Namespace AdminSetting.Permanent
Public Class CIccProfile
#Region "Variable Declaration"
	Private myInputProfile As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CInputProfile
	Private myOutputProfile As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COutputProfile
	Private mySimulationProfile As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
#End Region
#Region "Property"
	Public Property InputProfile() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CInputProfile
		Get
			Return myInputProfile
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CInputProfile)
			myInputProfile = Value
		End Set
	End Property
	Public Property OutputProfile() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COutputProfile
		Get
			Return myOutputProfile
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COutputProfile)
			myOutputProfile = Value
		End Set
	End Property
	Public Property SimulationProfile() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
		Get
			Return mySimulationProfile
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSimulationProfile)
			mySimulationProfile = Value
		End Set
	End Property
#End Region
	Public Sub New()
		' Each profile exists from construction, so Copy and Equals call into them without Nothing
		' checks, unless a setter later stores Nothing.
		myInputProfile = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CInputProfile
		myOutputProfile = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COutputProfile
    mySimulationProfile = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
	End Sub

#Region "Method"
	' copy
	Public Function Copy() As CIccProfile
		' The assignments below discard the three profiles that this new instance's constructor
		' created.
		Dim obj As New CIccProfile

		With obj
			' The order here does not affect the result, since each part is assigned separately
			' into the new instance.
			.InputProfile = InputProfile.Copy
			.OutputProfile = OutputProfile.Copy
			.SimulationProfile = SimulationProfile.Copy
		End With

		Return obj
	End Function

	' *	Method Name	:	Equals	*
	' *	Return Type	:	Boolean	*
	' *	Arguments	:	CIccProfile	*
	' *				objInfo									*
	' *	Outline		:	Inspection of equality 			*
	Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
		With objInfo
			' objInfo must not be Nothing. If the input profiles differ, output and simulation are
			' never examined.
			If Me.InputProfile.Equals(.InputProfile) = False Then
				Return False
			End If
			If Me.OutputProfile.Equals(.OutputProfile) = False Then
				Return False
			End If
			' Reaching the end means all three parts compared equal.
			If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
				Return False
			End If
		End With
		Return True
	End Function
#End Region
End Class
End Namespace
