' Holds a signed 64-bit Min and Max pair, both 0 after construction. Copy duplicates the two
' values into a new instance, and Equals compares them field by field. This class places no
' ordering requirement between Min and Max.
Imports System
Imports System.Linq
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
	Public Class CValueMinMax
		Private myMin As Int64
		Private myMax As Int64

		Public Property Min() As Int64
			Get
				Return Me.myMin
			End Get
			Set(ByVal value As Int64)
				Me.myMin = value
			End Set
		End Property

		Public Property Max() As Int64
			Get
				Return Me.myMax
			End Get
			Set(ByVal value As Int64)
				Me.myMax = value
			End Set
		End Property

		Public Sub New()
			Me.myMin = 0
			Me.myMax = 0
		End Sub

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CValueMinMax
			Dim objValueMinMax As New CValueMinMax()

			With objValueMinMax
				.Min = Me.Min
				.Max = Me.Max
			End With

			Return objValueMinMax
		End Function

		''' <summary>
		''' 等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
			' objInfo must not be Nothing. Min is compared first and a mismatch returns at once,
			' so 5..10 against 5..12 passes the Min check and fails on Max.
			With objInfo
				If Not Me.Min.Equals(.Min) Then
					Return False
				End If

				If Not Me.Max.Equals(.Max) Then
					Return False
				End If
			End With


			Return True
		End Function

	End Class
End Namespace
