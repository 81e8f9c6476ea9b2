' Groups the status of a device's parts into one object, serialized in the
' DataObjectV401.Device.AdminInfo XML namespace. The parts are the feed and output tray lists,
' Adf, Platen, KeyDevice, Hdd, the toner list and Rds. Each of the eight parts is created by its
' field initializer. Copy makes a new instance and fills each part with that part's own Copy.
' Equals compares the eight parts in the same order through their own Equals and stops at the
' first difference, so a new part has to be added to the fields, Copy and Equals together.
Option Explicit On
Option Strict On

Namespace AdminInfo
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo")> _
	Public Class CDevicePartStatus

		''' <summary>
		''' All eight parts are created here, so after construction none is Nothing unless a setter
		''' is given Nothing.
		''' </summary>
		Private myFeedTrayStatusList As New DataObjectV401.Device.AdminInfo.PartStatus.CFeedTrayStatusList
		Private myOutputTrayStatusList As New DataObjectV401.Device.AdminInfo.PartStatus.COutputTrayStatusList
		Private myAdf As New DataObjectV401.Device.AdminInfo.PartStatus.CAdfStatus
		Private myPlaten As New DataObjectV401.Device.AdminInfo.PartStatus.CPlaten
		Private myKeyDevice As New DataObjectV401.Device.AdminInfo.PartStatus.CKeyDevice
		Private myHdd As New DataObjectV401.Device.AdminInfo.PartStatus.CHdd
		Private myTonerStatusList As New DataObjectV401.Device.AdminInfo.PartStatus.CTonerStatusList
		Private myRds As New DataObjectV401.Device.AdminInfo.PartStatus.CRds

		Public Property FeedTrayStatusList() As DataObjectV401.Device.AdminInfo.PartStatus.CFeedTrayStatusList
			Get
				Return myFeedTrayStatusList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
				myFeedTrayStatusList = value
			End Set
		End Property	
		Public Property OutputTrayStatusList() As DataObjectV401.Device.AdminInfo.PartStatus.COutputTrayStatusList
			Get
				Return myOutputTrayStatusList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.COutputTrayStatusList)
				myOutputTrayStatusList = value
			End Set
		End Property
		Public Property Adf() As DataObjectV401.Device.AdminInfo.PartStatus.CAdfStatus
			Get
				Return myAdf
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CAdfStatus)
				myAdf = value
			End Set
		End Property
		Public Property Platen() As DataObjectV401.Device.AdminInfo.PartStatus.CPlaten
			Get
				Return myPlaten
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CPlaten)
				myPlaten = value
			End Set
		End Property
		Public Property KeyDevice() As DataObjectV401.Device.AdminInfo.PartStatus.CKeyDevice
			Get
				Return myKeyDevice
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CKeyDevice)
				myKeyDevice = value
			End Set
		End Property
		Public Property Hdd() As DataObjectV401.Device.AdminInfo.PartStatus.CHdd
			Get
				Return myHdd
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CHdd)
				myHdd = value
			End Set
		End Property
		Public Property TonerStatusList() As DataObjectV401.Device.AdminInfo.PartStatus.CTonerStatusList
			Get
				Return myTonerStatusList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CTonerStatusList)
				myTonerStatusList = value
			End Set
		End Property
		Public Property Rds() As DataObjectV401.Device.AdminInfo.PartStatus.CRds
			Get
				Return myRds
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.PartStatus.CRds)
				myRds = value
			End Set
		End Property

		Public Sub New()
		End Sub

#Region " Copy "
		Public Function Copy() As CDevicePartStatus
			Dim objInfo As CDevicePartStatus
			' The parts the new instance builds for itself are replaced straight away by copies of
			' this object's parts.
			Dim retObj As New CDevicePartStatus

			With retObj
				' Each part is copied only as deeply as its own Copy goes. A Nothing part here
				' raises NullReferenceException.
				.FeedTrayStatusList = Me.FeedTrayStatusList.Copy
				.OutputTrayStatusList = Me.OutputTrayStatusList.Copy
				.Adf = Me.Adf.Copy
				.Platen = Me.Platen.Copy
				.KeyDevice = Me.KeyDevice.Copy
				.Hdd = Me.Hdd.Copy
				.TonerStatusList = Me.TonerStatusList.Copy
				.Rds = Me.Rds.Copy
			End With

			objInfo = retObj
			retObj = Nothing

			Return objInfo

		End Function
#End Region

#Region " Equals "
		Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
			' A Nothing argument raises NullReferenceException at the first comparison. Otherwise
			' a mismatch in an earlier part returns False without checking later ones.
			Dim retObj As CDevicePartStatus = objInfo

			If Not Me.FeedTrayStatusList.Equals(retObj.FeedTrayStatusList) Then
				Return False
			End If
			If Not Me.OutputTrayStatusList.Equals(retObj.OutputTrayStatusList) Then
				Return False
			End If
			If Not Me.Adf.Equals(retObj.Adf) Then
				Return False
			End If
			If Not Me.Platen.Equals(retObj.Platen) Then
				Return False
			End If
			If Not Me.KeyDevice.Equals(retObj.KeyDevice) Then
				Return False
			End If
			If Not Me.Hdd.Equals(retObj.Hdd) Then
				Return False
			End If
			If Not Me.TonerStatusList.Equals(retObj.TonerStatusList) Then
				Return False
			End If
			' Rds is checked last, so it decides the result only when all seven earlier parts
			' match.
			If Not Me.Rds.Equals(retObj.Rds) Then
				Return False
			End If

			retObj = Nothing
			Return True

		End Function
#End Region

	End Class
End Namespace
