' Holds three parameter collections, for controller details, report print entries and PDL info,
' under its own XML type namespace. The constructor creates each collection empty, so Copy and
' Equals can call into them directly unless a setter later stores Nothing. Copy replaces each
' collection with that collection's own Copy, and Equals compares the three in order, stopping at
' the first mismatch.
Namespace AdminSetting.DetailInfo
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminSetting.DetailInfo")> _
	Public Class CControllerInfList

		' [SRC] TestTool Panel List Priority 20120801
		Private myControllerDetailList As Parameter.CControllerDetailCollection
		Private myReportPrintList As Parameter.CReportPrintCollection
		Private myPdlInfoList As Parameter.CPdlInfoCollection
		' [SRC] TestTool Panel List Priority 20120801

		Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
			Get
				Return myControllerDetailList
			End Get
			Set(ByVal value As Parameter.CControllerDetailCollection)
				myControllerDetailList = value
			End Set
		End Property

		Public Property ReportPrintList() As Parameter.CReportPrintCollection
			Get
				Return myReportPrintList
			End Get
			Set(ByVal value As Parameter.CReportPrintCollection)
				myReportPrintList = value
			End Set
		End Property

		Public Property PdlInfoList() As Parameter.CPdlInfoCollection
			Get
				Return myPdlInfoList
			End Get
			Set(ByVal value As Parameter.CPdlInfoCollection)
				myPdlInfoList = value
			End Set
		End Property


		Public Sub New()
			' [SRC] TestTool Panel List Priority 20120801
			Me.myControllerDetailList = New Parameter.CControllerDetailCollection
			Me.myReportPrintList = New Parameter.CReportPrintCollection
			Me.myPdlInfoList = New Parameter.CPdlInfoCollection
			' [SRC] TestTool Panel List Priority 20120801
		End Sub

		Public Function Copy() As CControllerInfList
			' The new instance already holds fresh empty collections, which the lines below
			' replace rather than fill.
			Dim ret As New CControllerInfList()
			With ret

				.ControllerDetailList = Me.ControllerDetailList.Copy()
				.ReportPrintList = Me.ReportPrintList.Copy()
				.PdlInfoList = Me.PdlInfoList.Copy()

			End With
			Return ret
		End Function

		''' <summary>
		''' Overloads, not overrides, Object.Equals, so it runs only for an argument typed as
		''' CControllerInfList; a Nothing argument throws when its members are read.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
			With objInfo
				If ControllerDetailList.Equals(.ControllerDetailList) = False Then Return False
				If ReportPrintList.Equals(.ReportPrintList) = False Then Return False
				If PdlInfoList.Equals(.PdlInfoList) = False Then Return False
			End With
			Return True
		End Function

	End Class

End Namespace
