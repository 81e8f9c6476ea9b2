' Groups the per-paper-size counter list and the per-mode counter list into one XML-serializable
' object. Copy builds a new instance from each list's Copy, and each of those lists copies every
' entry, so the result shares no entries with the source. Equals compares the size list first and
' then the mode list, and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
	''' <summary>
	''' カウンタ情報（内訳情報）
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter")> _
	Public Class CDetailCounterInfo

		''' <summary>
		''' 用紙サイズ別情報
		''' </summary>
		Private myBySizeCounterInfoList As New CBySizeCounterInfoList
		Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
			Get
				Return myBySizeCounterInfoList
			End Get
			Set(ByVal value As CBySizeCounterInfoList)
				myBySizeCounterInfoList = value
			End Set
		End Property

		''' <summary>
		''' モード別情報
		''' </summary>
		Private myModeCounterInfoList As New CModeCounterInfoList
		Public Property ModeCounterInfoList() As CModeCounterInfoList
			Get
				Return myModeCounterInfoList
			End Get
			Set(ByVal value As CModeCounterInfoList)
				myModeCounterInfoList = value
			End Set
		End Property

		''' <summary>
		''' コピー
		''' </summary>
		Public Function Copy() As CDetailCounterInfo
			Dim Tmp As New CDetailCounterInfo
			With Tmp
				.BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
				.ModeCounterInfoList = Me.ModeCounterInfoList.Copy
			End With
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
			' objInfo must not be Nothing; entries are compared pairwise by position, so the same
			' entries in another order count as different.
			With objInfo
				If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
				If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
