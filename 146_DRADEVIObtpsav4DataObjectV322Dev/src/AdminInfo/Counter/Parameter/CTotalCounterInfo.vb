' Holds one total counter entry as a type name and a count, both strings that start empty.
' CTotalCounterInfoList.GetByType matches Type against ETotalCounterType2 names such as
' "TotalLarge", then converts Count to Int64. Copy copies both strings into a new instance, and
' Equals compares Type first and then Count.
Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' カウンタ情報
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter.Parameter")> _
	Public Class CTotalCounterInfo

		''' <summary>
		''' カウンタ種別
		''' </summary>
		Private myType As String = ""
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		''' <summary>
		''' カウンタ値
		''' </summary>
		Private myCount As String = ""
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As CTotalCounterInfo
			Dim Tmp As New CTotalCounterInfo
			With Tmp
				.Type = Me.Type
				.Count = Me.Count
			End With
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">対象オブジェクト</param>
		''' <returns>True:成功 False:失敗</returns>
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
			' objInfo must not be Nothing; any difference in the Type or Count text, including
			' letter case, returns False.
			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
