' Holds alert reporting settings: an enable flag stored as text, a report address, a report time
' and a nested report-item object. Copy shares the immutable strings but takes the report item
' from the item's own Copy. Equals checks the four values in declaration order and stops at the
' first mismatch.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CAlert
		' Field
		Private myEnable As String = "False"
		Private myReportAddress As String = ""
		Private myReportTime As String = ""
		Private myReportItem As New Parameter.CReportItem

		' Class Property
		Public Property Enable() As String
			Get
				' This class has no Boolean view, so the flag can only be read and written as this
				' text.
				Return (myEnable)
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property ReportAddress() As String
			Get
				Return (myReportAddress)
			End Get
			Set(ByVal Value As String)
				myReportAddress = Value
			End Set
		End Property
		Public Property ReportTime() As String
			Get
				Return (myReportTime)
			End Get
			Set(ByVal Value As String)
				myReportTime = Value
			End Set
		End Property
		Public Property ReportItem() As Parameter.CReportItem
			Get
				Return (myReportItem)
			End Get
			Set(ByVal Value As Parameter.CReportItem)
				myReportItem = Value
			End Set
		End Property

		' Class Constructor
		Public Sub New()

		End Sub

		Public Function Copy() As CAlert
			Dim cp As CAlert
			cp = New CAlert
			With cp
				.Enable = Me.Enable
				.ReportAddress = Me.ReportAddress
				.ReportTime = Me.ReportTime
				.ReportItem = Me.ReportItem.Copy
			End With
			Copy = cp
		End Function

		Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return (False)
				End If
				If Me.ReportAddress.Equals(.ReportAddress) = False Then
					Return (False)
				End If
				If Me.ReportTime.Equals(.ReportTime) = False Then
					Return (False)
				End If
				' Whether the report items are equal is decided entirely by CReportItem's own
				' Equals.
				If Me.ReportItem.Equals(.ReportItem) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function

	End Class
End Namespace
