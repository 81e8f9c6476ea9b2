Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' ConstraintsData Information 
	''' Return value of the Device.Constraints.ConstraintsData
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CConstraintsDataInf
		''' <summary>
		''' Default key when none is set. Copy and Equals carry it as a plain string.
		''' </summary>
		Private myTriggerKey As String = "CCommonVersion"
		Private myXmlVersion As New CXmlVersion
		Private myConstraintsList As New CConstraintsList()

		''' <summary>Trigger KEY</summary>
		Public Property TriggerKey() As String
			Get
				Return myTriggerKey
			End Get
			Set(ByVal value As String)
				myTriggerKey = value
			End Set
		End Property
		''' <summary>Xml Version information</summary>
		Public Property XmlVersion() As CXmlVersion
			Get
				Return myXmlVersion
			End Get
			Set(ByVal value As CXmlVersion)
				myXmlVersion = value
			End Set
		End Property
		''' <summary>Constraint information</summary>
		Public Property ConstraintsList() As CConstraintsList
			Get
				Return myConstraintsList
			End Get
			Set(ByVal value As CConstraintsList)
				myConstraintsList = value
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
		''' <returns>A variable that holds the replica of CConstraintsDataInf </returns>
		Public Function Copy() As CConstraintsDataInf
			Dim Inf As New CConstraintsDataInf()
			With Inf
				.TriggerKey = Me.TriggerKey
				' Nested objects are copied through their own Copy, so the replica shares no
				' mutable state with this instance.
				.XmlVersion = Me.XmlVersion.Copy()
				.ConstraintsList = Me.ConstraintsList.Copy()
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
			' objInfo must not be Nothing, and the properties on both sides must be set, or member
			' access throws NullReferenceException.
			With objInfo
				If Not Me.TriggerKey.Equals(.TriggerKey) Then Return False
				If Not Me.XmlVersion.Equals(.XmlVersion) Then Return False
				If Not Me.ConstraintsList.Equals(.ConstraintsList) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
