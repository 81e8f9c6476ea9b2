' Pairs a network fax report object with a network fax setting object. Both are created in the
' constructor and copied part by part into a new instance by Copy. Equals compares the report
' first.
Namespace AdminSetting.Permanent
Public Class CNetworkFaxPermanentInf
#Region "Variable Declaration"
	Private myReport As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
	Private myNetworkFaxSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
#End Region
#Region "Property"
	Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
		Get
			Return myReport
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
			myReport = Value
		End Set
	End Property
	Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
		Get
			Return myNetworkFaxSetting
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
			myNetworkFaxSetting = Value
		End Set
	End Property
#End Region
	Public Sub New()
		' Both parts exist from construction, so Copy and Equals can call them directly, unless a
		' setter stores Nothing.
		myReport = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
		myNetworkFaxSetting = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
	End Sub

#Region "Method"
	' copy
	Public Function Copy() As CNetworkFaxPermanentInf
		Dim obj As New CNetworkFaxPermanentInf

		With obj
			' Each part's Copy result replaces the part that the new instance's constructor made.
			.Report = Report.Copy
			.NetworkFaxSetting = NetworkFaxSetting.Copy
		End With

		Return obj
	End Function

	' *	Method Name	:	Equals	*
	' *	Return Type	:	Boolean	*
	' *	Arguments	:	CNetworkFaxPermanentInf	*
	' *				objInfo									*
	' *	Outline		:	Inspection of equality 			*
	Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
		With objInfo
			' objInfo must not be Nothing. A report mismatch returns False without comparing the
			' settings.
			If Me.Report.Equals(.Report) = False Then
				Return False
			End If
			If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
				' Only when both parts match does the method go on to return True.
				Return False
			End If
		End With
		Return True
	End Function
#End Region
End Class
End Namespace
