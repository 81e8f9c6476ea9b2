Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Class that holds the constraint conditions (numeric range)
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CValueMinMax
		''' <summary>
		''' Both bounds default to 0, so a fresh range is 0 to 0. The setters accept any pair, and
		''' Min not above Max is not enforced here.
		''' </summary>
		Private myMin As Long = 0
		Private myMax As Long = 0

		''' <summary>the top of constraint numeric values</summary>
		Public Property Min() As Long
			Get
				Return myMin
			End Get
			Set(ByVal value As Long)
				myMin = value
			End Set
		End Property
		''' <summary>the last of constraint numeric values</summary>
		Public Property Max() As Long
			Get
				Return myMax
			End Get
			Set(ByVal value As Long)
				myMax = value
			End Set
		End Property
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CValueMinMax </returns>
		Public Function Copy() As CValueMinMax
			Dim Inf As New CValueMinMax()
			With Inf
				.Min = Me.Min
				.Max = Me.Max
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
			' Equal only when both bounds match. objInfo must not be Nothing.
			With objInfo
				If Not Me.Min.Equals(.Min) Then Return False
				If Not Me.Max.Equals(.Max) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
