Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Class that holds the target value
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CTargetValue
		''' <summary>
		''' Starts empty rather than Nothing, so Equals can call Value.Equals on a fresh instance.
		''' </summary>
		Private myValue As String = ""

		''' <summary>The target value after change.</summary>
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal value As String)
				myValue = value
			End Set
		End Property
		''' <summary>
		''' Standard Constractor
		''' </summary>
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CTargetValue</returns>
		Public Function Copy() As CTargetValue
			Dim Inf As New CTargetValue()
			With Inf
				.Value = Me.Value
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
			With objInfo
				' Ordinal, case-sensitive comparison. It throws if objInfo is Nothing or if Value
				' was set to Nothing.
				If Not Me.Value.Equals(.Value) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
