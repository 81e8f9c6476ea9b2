' Describes one target of a constraint: a key, a comparison type string, several value slots (a
' string, a list of strings, a numeric min/max pair and a Long) and a Recover string. Copy builds
' a new instance by calling Copy on the nested CValueList and CValueMinMax and assigning the
' scalar fields. Equals compares every field in turn, so a fresh copy compares equal to its
' source.
Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	''' Information that holds target to be applied
	''' </summary>
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CTargetInf
		''' <summary>
		''' String fields start as empty strings and the nested objects are created here, so Copy
		''' and Equals can call members on them without first checking for Nothing.
		''' </summary>
		Private myTargetKey As String = ""
		Private myType As String = ""
		Private myValueStr As String = ""
		Private myValueList As New CValueList()
		Private myValueMinMax As New CValueMinMax()
		Private myValueInt As Long = 0
		Private myRecover As String = ""

		''' <summary>
		''' Candidate strings for Type; nothing in this class checks Type against them, so any
		''' string is stored and serialized as given. CTriggerInf declares the same strings, so a
		''' Type taken from one compares equal with the other.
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
		''' <summary>Target KEY</summary>
		Public Property TargetKey() As String
			Get
				Return myTargetKey
			End Get
			Set(ByVal value As String)
				myTargetKey = value
			End Set
		End Property
		''' <summary>Comparison type</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>Value of constraint condition (string type)</summary>
		Public Property ValueStr() As String
			Get
				Return myValueStr
			End Get
			Set(ByVal value As String)
				myValueStr = value
			End Set
		End Property
		''' <summary>Value of constraint condition (multiple strings type)</summary>
		Public Property ValueList() As CValueList
			Get
				Return myValueList
			End Get
			Set(ByVal value As CValueList)
				myValueList = value
			End Set
		End Property
		''' <summary>Value of constraint condition (numeric type)</summary>
		Public Property ValueMinMax() As CValueMinMax
			Get
				Return myValueMinMax
			End Get
			Set(ByVal value As CValueMinMax)
				myValueMinMax = value
			End Set
		End Property
		''' <summary>Value of the target change</summary>
		Public Property ValueInt() As Long
			Get
				Return myValueInt
			End Get
			Set(ByVal value As Long)
				myValueInt = value
			End Set
		End Property
		Public Property Recover() As String
			Get
				Return myRecover
			End Get
			Set(ByVal value As String)
				myRecover = value
			End Set
		End Property
		Public Sub New()
			' VOID
		End Sub
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of TargetInf</returns>
		Public Function Copy() As CTargetInf
			Dim Inf As New CTargetInf()
			With Inf
				.TargetKey = Me.TargetKey
				.Type = Me.Type
				.ValueStr = Me.ValueStr
				' ValueList and ValueMinMax get new objects from their own Copy, so changing the
				' copy's list entries or bounds leaves the source unchanged; the strings can be
				' shared because .NET strings are immutable.
				.ValueList = Me.ValueList.Copy()
				.ValueMinMax = Me.ValueMinMax.Copy()
				.ValueInt = Me.ValueInt
				.Recover = Me.Recover
			End With
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
			' A Nothing argument makes the first member access raise NullReferenceException
			' instead of returning False, unlike the list classes. Fields are checked in
			' declaration order and the first mismatch returns False; String.Equals is ordinal, so
			' "Abc" and "abc" differ.
			With objInfo
				If Not Me.TargetKey.Equals(.TargetKey) Then Return False
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.ValueStr.Equals(.ValueStr) Then Return False
				' Delegates to CValueList.Equals, so both value lists must hold equal entries in
				' the same order.
				If Not Me.ValueList.Equals(.ValueList) Then Return False
				If Not Me.ValueMinMax.Equals(.ValueMinMax) Then Return False
				If Not Me.ValueInt.Equals(.ValueInt) Then Return False
				If Not Me.Recover.Equals(.Recover) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
