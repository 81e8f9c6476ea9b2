' Groups the permanent network fax report object and setting object. Copy builds a new instance
' with each child cloned through its own Copy. Equals returns True only when both children report
' equal through their own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

Public Class CPermanentNetworkFax
	Private myNetworkFaxReport As New CNetworkFaxReport
	Private myNetworkFaxSetting As New CNetworkFaxSetting

	Public Property NetworkFaxReport() As CNetworkFaxReport
		Get
			Return myNetworkFaxReport
		End Get
		Set(ByVal Value As CNetworkFaxReport)
			myNetworkFaxReport = Value
		End Set
	End Property
	Public Property NetworkFaxSetting() As CNetworkFaxSetting
		Get
			Return myNetworkFaxSetting
		End Get
		Set(ByVal Value As CNetworkFaxSetting)
			myNetworkFaxSetting = Value
		End Set
	End Property

	Public Function Copy() As CPermanentNetworkFax
		Dim objInfo As New CPermanentNetworkFax
		objInfo.NetworkFaxReport = Me.NetworkFaxReport.Copy
		objInfo.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
		Copy = objInfo
		objInfo = Nothing
	End Function
	''' <summary>
	''' A Nothing argument, or a child set to Nothing, throws NullReferenceException at the first
	''' comparison.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
		With objInfo
			If Not (Me.NetworkFaxReport.Equals(.NetworkFaxReport)) Then
				Return False
			ElseIf Not (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
				Return False
			End If
		End With
		Return True
	End Function
End Class
End Namespace
