' Groups four counter lists and a detail counter record for a device into one object, serialized
' in the DataObjectV401.Device.AdminInfo XML namespace. All five parts are created by their field
' initializers, so a new object has every part present. Copy makes a fresh instance and replaces
' each part with that part's own Copy. Equals compares the parts in the same order through their
' own Equals.
Option Explicit On
Option Strict On

Namespace AdminInfo
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo")> _
	Public Class CDeviceCounterInfo

		''' <summary>
		''' Because each part is created here, the getters return a usable object unless a setter
		''' has been given Nothing.
		''' </summary>
		Private myTotalCounterInfoList As New DataObjectV401.Device.AdminInfo.Counter.CTotalCounterInfoList
		Private myCopyCounterInfoList As New DataObjectV401.Device.AdminInfo.Counter.CCopyCounterInfoList
		Private myPrintCounterInfoList As New DataObjectV401.Device.AdminInfo.Counter.CPrintCounterInfoList
		Private myScanFaxCounterInfoList As New DataObjectV401.Device.AdminInfo.Counter.CScanFaxCounterInfoList
		Private myDetailCounterInfo As New DataObjectV401.Device.AdminInfo.Counter.CDetailCounterInfo

		Public Property TotalCounterInfoList() As DataObjectV401.Device.AdminInfo.Counter.CTotalCounterInfoList
			Get
				Return myTotalCounterInfoList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Counter.CTotalCounterInfoList)
				myTotalCounterInfoList = value
			End Set
		End Property	
		Public Property CopyCounterInfoList() As DataObjectV401.Device.AdminInfo.Counter.CCopyCounterInfoList
			Get
				Return myCopyCounterInfoList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Counter.CCopyCounterInfoList)
				myCopyCounterInfoList = value
			End Set
		End Property
		Public Property PrintCounterInfoList() As DataObjectV401.Device.AdminInfo.Counter.CPrintCounterInfoList
			Get
				Return myPrintCounterInfoList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Counter.CPrintCounterInfoList)
				myPrintCounterInfoList = value
			End Set
		End Property
		Public Property ScanFaxCounterInfoList() As DataObjectV401.Device.AdminInfo.Counter.CScanFaxCounterInfoList
			Get
				Return myScanFaxCounterInfoList
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
				myScanFaxCounterInfoList = value
			End Set
		End Property
		Public Property DetailCounterInfo() As DataObjectV401.Device.AdminInfo.Counter.CDetailCounterInfo
			Get
				Return myDetailCounterInfo
			End Get
			Set(ByVal value As DataObjectV401.Device.AdminInfo.Counter.CDetailCounterInfo)
				myDetailCounterInfo = value
			End Set
		End Property

		Public Sub New()
		End Sub

#Region " Copy "
		Public Function Copy() As CDeviceCounterInfo
			Dim objInfo As CDeviceCounterInfo
			' The new instance first builds its own default parts. The With block then discards
			' them in favour of copies of this object's parts.
			Dim retObj As New CDeviceCounterInfo

			With retObj
				' A Nothing part on this object raises NullReferenceException at its Copy call.
				.TotalCounterInfoList = Me.TotalCounterInfoList.Copy
				.CopyCounterInfoList = Me.CopyCounterInfoList.Copy
				.PrintCounterInfoList = Me.PrintCounterInfoList.Copy
				.ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
				.DetailCounterInfo = Me.DetailCounterInfo.Copy
			End With

			objInfo = retObj
			retObj = Nothing

			Return objInfo

		End Function
#End Region

#Region " Equals "
		Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
			Dim retObj As CDeviceCounterInfo = objInfo

			' Checks stop at the first differing part. A Nothing argument raises
			' NullReferenceException at this first access.
			If Not Me.TotalCounterInfoList.Equals(retObj.TotalCounterInfoList) Then
				Return False
			End If
			If Not Me.CopyCounterInfoList.Equals(retObj.CopyCounterInfoList) Then
				Return False
			End If
			If Not Me.PrintCounterInfoList.Equals(retObj.PrintCounterInfoList) Then
				Return False
			End If
			If Not Me.ScanFaxCounterInfoList.Equals(retObj.ScanFaxCounterInfoList) Then
				Return False
			End If
			If Not Me.DetailCounterInfo.Equals(retObj.DetailCounterInfo) Then
				Return False
			End If

			retObj = Nothing
			Return True

		End Function
#End Region

	End Class
End Namespace
