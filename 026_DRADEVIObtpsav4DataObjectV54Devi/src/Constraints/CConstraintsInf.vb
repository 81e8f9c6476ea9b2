Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Class that holds the constraint information
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CConstraintsInf
		Private myTriggerInf As New CTriggerInf()
		''' <summary>
		''' Empty by default, which matches none of the TYPE_ constants below.
		''' </summary>
		Private myType As String = ""
		Private myTargetList As New CTargetList()

		''' <summary>
		''' Accepted values of Type. The class does not check that Type is one of them.
		''' </summary>
		Public Const TYPE_ActMessage As String = "ActMessage"
		Public Const TYPE_ActOverwrite As String = "ActOverwrite"
		Public Const TYPE_NoAction As String = "NoAction"

		''' <summary>trigger information</summary>
		Public Property TriggerInf() As CTriggerInf
			Get
				Return myTriggerInf
			End Get
			Set(ByVal value As CTriggerInf)
				myTriggerInf = value
			End Set
		End Property
		''' <summary>Action type</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>Target information</summary>
		Public Property TargetList() As CTargetList
			Get
				Return myTargetList
			End Get
			Set(ByVal value As CTargetList)
				myTargetList = value
			End Set
		End Property
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CConstraintsInf</returns>
		Public Function Copy() As CConstraintsInf
			Dim Inf As New CConstraintsInf()
			With Inf
				' Trigger and target list get their own copies, and Type is a string assigned as
				' is.
				.TriggerInf = Me.TriggerInf.Copy()
				.Type = Me.Type
				.TargetList = Me.TargetList.Copy()
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
			' objInfo must not be Nothing. The target list compares element by element, so order
			' matters.
			With objInfo
				If Not Me.TriggerInf.Equals(.TriggerInf) Then Return False
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.TargetList.Equals(.TargetList) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
