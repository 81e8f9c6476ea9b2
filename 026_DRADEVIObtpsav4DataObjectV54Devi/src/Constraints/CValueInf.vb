Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Class that holds character of constraint condition (For item list) 
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CValueInf
		''' <summary>
		''' Allocated up front so that TargetValue is never Nothing on a fresh instance, which Copy
		''' and Equals rely on.
		''' </summary>
		Private myTargetValue As New CTargetValue()

		''' <summary>Value Information</summary>
		Public Property TargetValue() As CTargetValue
			Get
				Return myTargetValue
			End Get
			Set(ByVal value As CTargetValue)
				myTargetValue = value
			End Set
		End Property
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CValueInf</returns>
		Public Function Copy() As CValueInf
			Dim Inf As New CValueInf()
			With Inf
				' TargetValue is copied, not shared, so editing the replica leaves this instance
				' unchanged.
				.TargetValue = Me.TargetValue.Copy()
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
			With objInfo
				If Not Me.TargetValue.Equals(.TargetValue) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
