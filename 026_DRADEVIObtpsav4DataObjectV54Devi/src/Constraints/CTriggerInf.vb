' Describes the condition that fires a constraint: a comparison type string plus value slots for a
' single string, a list of strings, a numeric min/max pair and a Long. It has the same shape as
' CTargetInf without the key and Recover fields. Copy yields an instance with its own value list
' and range, and Equals compares all five fields.
Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Class that holds the trigger information
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CTriggerInf
		''' <summary>
		''' Strings start empty and the nested objects exist from construction, so Copy and Equals
		''' reach their members without a Nothing check.
		''' </summary>
		Private myType As String = ""
		Private myValueStr As String = ""
		Private myValueList As New CValueList()
		Private myValueMinMax As New CValueMinMax()
		Private myValueInt As Long = 0

		''' <summary>
		''' Possible values for Type, identical to those in CTargetInf; this class stores Type
		''' without checking it against them.
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
		Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
		Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
		Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
		Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
		Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
		Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
		''' <summary>Comparison type</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>Constraint value (string)</summary>
		Public Property ValueStr() As String
			Get
				Return myValueStr
			End Get
			Set(ByVal value As String)
				myValueStr = value
			End Set
		End Property
		''' <summary>Constraint value (multiple strings type)</summary>
		Public Property ValueList() As CValueList
			Get
				Return myValueList
			End Get
			Set(ByVal value As CValueList)
				myValueList = value
			End Set
		End Property
		''' <summary>Constraint value (numeric type)</summary>
		Public Property ValueMinMax() As CValueMinMax
			Get
				Return myValueMinMax
			End Get
			Set(ByVal value As CValueMinMax)
				myValueMinMax = value
			End Set
		End Property
		''' <summary>Constraint value (numeric type)</summary>
		Public Property ValueInt() As Long
			Get
				Return myValueInt
			End Get
			Set(ByVal value As Long)
				myValueInt = value
			End Set
		End Property
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of TriggerInf</returns>
		Public Function Copy() As CTriggerInf
			Dim Inf As New CTriggerInf()
			With Inf
				.Type = Me.Type
				.ValueStr = Me.ValueStr
				' New CValueList and CValueMinMax objects come from their Copy methods, so editing
				' the copy's values leaves this trigger unchanged.
				.ValueList = Me.ValueList.Copy()
				.ValueMinMax = Me.ValueMinMax.Copy()
				.ValueInt = Me.ValueInt
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
			' Passing Nothing raises NullReferenceException here. Fields are compared in order and
			' the first difference returns False; ValueInt compares numerically, e.g. 5 against 5
			' passes.
			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.ValueStr.Equals(.ValueStr) Then Return False
				If Not Me.ValueList.Equals(.ValueList) Then Return False
				If Not Me.ValueMinMax.Equals(.ValueMinMax) Then Return False
				If Not Me.ValueInt.Equals(.ValueInt) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
