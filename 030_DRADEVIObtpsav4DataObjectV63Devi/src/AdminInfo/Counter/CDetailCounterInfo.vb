' Groups two counter lists, one by size and one by mode, into a single XML-serializable object.
' Both lists are created with the instance. Copy and Equals delegate to each list's own Copy and
' Equals.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo.Counter

	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Counter")> Public Class CDetailCounterInfo

		Private myBySizeCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
		Public Property BySizeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
			Get
				Return myBySizeCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList)
				myBySizeCounterInfoList = Value
			End Set
		End Property
		Private myModeCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
		Public Property ModeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
			Get
				Return myModeCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList)
				myModeCounterInfoList = Value
			End Set
		End Property
		''' <summary>
		''' Inside With ret, unqualified names refer to this instance, so the source lists are
		''' copied into the new object rather than shared.
		''' </summary>
		Public Function Copy() As CDetailCounterInfo
			Dim ret As New CDetailCounterInfo
			With ret
				.BySizeCounterInfoList = BySizeCounterInfoList.Copy
				.ModeCounterInfoList = ModeCounterInfoList.Copy
			End With
			Return ret
		End Function
		''' <summary>
		''' A Nothing argument, or a list on this instance set to Nothing, raises
		''' NullReferenceException. The size lists are compared before the mode lists.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
			With objInfo
				If BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
				If ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class

End Namespace
