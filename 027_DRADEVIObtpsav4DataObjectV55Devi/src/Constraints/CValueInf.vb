' Wraps a single CTargetValue so it can be held in a CValueList. Copy and comparison are passed on
' to CTargetValue.Copy and CTargetValue.Equals, and the constructor fills the field so both calls
' have an object to work on.
Imports System
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
	Public Class CValueInf
		Private myTargetValue As CTargetValue

		Public Property TargetValue() As CTargetValue
			Get
				Return Me.myTargetValue
			End Get
			Set(ByVal value As CTargetValue)
				Me.myTargetValue = value
			End Set
		End Property

		Public Sub New()
			Me.myTargetValue = New CTargetValue()
		End Sub

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CValueInf
			Dim objValueInf As New CValueInf()

			With objValueInf
				.TargetValue = Me.TargetValue.Copy()
			End With

			Return objValueInf
		End Function

		''' <summary>
		''' 等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CValueInf) As Boolean
			' objInfo must not be Nothing; the result is whatever CTargetValue.Equals reports for
			' the two wrapped values.
			With objInfo
				If Not Me.TargetValue.Equals(.TargetValue) Then
					Return False
				End If
			End With


			Return True
		End Function

	End Class
End Namespace
