' Stores a pair of Long values, Min and Max, that both start at zero. Copy produces a new instance
' carrying both values, and Equals matches both by value.
Imports System.Xml.Serialization

Namespace Constraints

	''' <summary>
	''' 最小値、最大値
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Constraints")> _
	Public Class CValueMinMax

		Dim myMin As Long
		Public Property Min() As Long
			Get
				Return myMin
			End Get
			Set(ByVal value As Long)
				myMin = value
			End Set
		End Property

		Dim myMax As Long
		Public Property Max() As Long
			Get
				Return myMax
			End Get
			Set(ByVal value As Long)
				myMax = value
			End Set
		End Property

		''' <summary>
		''' Both values start at 0, so two instances whose values were never set compare equal.
		''' </summary>
		Public Sub New()
			myMin = 0
			myMax = 0
		End Sub

		''' <summary>
		''' 値のコピー
		''' </summary>
		Public Function Copy() As CValueMinMax
			Dim Result As New CValueMinMax
			With DirectCast(Result, CValueMinMax)
				.Min = Me.Min
				.Max = Me.Max
			End With
			Return Result
		End Function

		''' <summary>
		''' 2つのリストの内容を比較します
		''' </summary>
		''' <param name="objInfo">比較対象のリスト</param>
		''' <returns>True：同じ内容, False：異なる内容</returns>
		Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
			With DirectCast(objInfo, CValueMinMax)
				' Min is checked first and a mismatch returns False at once, so Max is read only
				' when Min matches; Long.Equals compares the numbers by value.
				If Not Me.Min.Equals(.Min) Then Return False
				If Not Me.Max.Equals(.Max) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
