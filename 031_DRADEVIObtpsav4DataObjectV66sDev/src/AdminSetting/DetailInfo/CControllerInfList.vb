Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.DetailInfo.Parameter
Namespace AdminSetting.DetailInfo

	''' <summary>
	''' Information about controller.
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device.AdminSetting.DetailInfo")> _
	Public Class CControllerInfList

		''' <summary>
		''' List of information about controller.
		''' </summary>
		''' <remarks></remarks>
		Private myControllerDetailList As New CControllerDetailCollection
		''' <summary>
		''' List of information about controller.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ControllerDetailList() As CControllerDetailCollection
			Get
				Return myControllerDetailList
			End Get
			Set(ByVal value As CControllerDetailCollection)
				myControllerDetailList = value
			End Set
		End Property

		Private myReportPrintList As New CReportPrintCollection
		''' <summary>
		''' Report print information.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReportPrintList() As CReportPrintCollection
			Get
				Return myReportPrintList
			End Get
			Set(ByVal value As CReportPrintCollection)
				myReportPrintList = value
			End Set
		End Property
		''' <summary>
		''' List of PDL information.
		''' </summary>
		''' <remarks></remarks>
		Private myPdlInfoList As New CPdlInfoCollection
		''' <summary>
		''' List of PDL information.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PdlInfoList() As CPdlInfoCollection
			Get
				Return myPdlInfoList
			End Get
			Set(ByVal value As CPdlInfoCollection)
				myPdlInfoList = value
			End Set
		End Property

		''' <summary>
		''' Kept public and parameterless so XmlSerializer can create the object when reading XML.
		''' All three lists start empty, not Nothing.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Function for performing deep copy. 
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CControllerInfList
			' Each list is replaced by its own Copy, so adding to or removing from the copy's
			' lists leaves this instance unchanged.
			Dim copyInstance As New CControllerInfList
			With copyInstance
				' All three lists must be non-Nothing here, because Copy is called on each of
				' them.
				.ControllerDetailList = Me.ControllerDetailList.Copy
				.ReportPrintList = Me.ReportPrintList.Copy
				.PdlInfoList = Me.PdlInfoList.Copy
			End With
			Return copyInstance
		End Function

		''' <summary>
		''' Function for Comparing 2 object value. 
		''' </summary>
		''' <param name="objInfo">Input data for inspection.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
			' objInfo must not be Nothing. The lists are checked in the order below, and the first
			' one that differs returns False.
			With objInfo
				'List of information about controller.
				If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
				'Report print information.
				If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
				'List of PDL information.
				If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
			End With
			Return True
		End Function

	End Class

End Namespace
