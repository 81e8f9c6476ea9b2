' Holds one trigger condition of a panel constraint: a Type string meant to hold one of the
' TYPE_CONSTRAINT_TYPE_* constants, plus four value slots (a string, a list of CValueInf entries,
' a min/max pair and an Int64). Nothing checks Type against the constants or ties a slot to a
' type, so all slots are always stored, copied and compared. Copy builds a new instance whose list
' and range come from their own Copy methods. Equals compares the slots in a fixed order and stops
' at the first difference.
Option Explicit On 
Option Strict On

Namespace Constraints
	''' <summary>
	''' パネルコンストレインインフォメーション
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> _
	Public Class CTriggerInf
		' タイプ

		''' <summary>
		''' 制約条件の種別：一致（TYPE_CONSTRAINT_TYPE_VALUEと併用）
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
		''' <summary>
		''' 制約条件の種別：max未満
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
		''' <summary>
		''' 制約条件の種別：max以下
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
		''' <summary>
		''' 制約条件の種別：min未満
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
		''' <summary>
		''' 制約条件の種別：min以下
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
		''' <summary>
		''' 制約条件の種別：min-max範囲内
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
		''' <summary>
		''' 制約条件の種別：min-max範囲内（境界値含む）
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
		''' <summary>
		''' 制約条件の種別：否（TYPE_CONSTRAINT_TYPE_VALUEと併用）
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
		''' <summary>
		''' 制約条件の種別：一致（TYPE_CONSTRAINT_TYPE_ORと併用）
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
		''' <summary>
		''' 制約条件の種別：値による制約
		''' </summary>
		Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
		''' <summary>パネルコンストレインのタイプ</summary>
		''' <value>■パネルコンストレインのタイプ<br/>
		''' <term>文字列</term></value>
		''' <returns>パネルコンストレインのタイプ</returns>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>
		''' Starts as "" rather than Nothing so Equals can call Type.Equals on a fresh instance; if
		''' Nothing is assigned through the property, Equals raises a NullReferenceException.
		''' </summary>
		Private myType As String = ""
		''' <summary>パネルコンストレインのvalue</summary>
		''' <value>■パネルコンストレインのvalue<br/>
		''' <term>文字列</term></value>
		''' <returns>パネルコンストレインのvalue</returns>
		Public Property ValueStr() As String
			Get
				Return myValueStr
			End Get
			Set(ByVal Value As String)
				myValueStr = Value
			End Set
		End Property
		''' <summary>
		''' Same default as Type, and for the same reason: Equals calls ValueStr.Equals directly.
		''' </summary>
		Private myValueStr As String = ""
		''' <summary>valueList</summary>
		''' <value>■パネルコンストレインのvalueList<br/></value>
		''' <returns>パネルコンストレインのvalueList</returns>
		Public Property [ValueList]() As CValueList
			Get
				Return myValueList
			End Get
			Set(ByVal Value As CValueList)
				myValueList = Value
			End Set
		End Property
		''' <summary>
		''' Created up front so Copy and Equals can call ValueList members on a new instance without
		''' a null check.
		''' </summary>
		Private myValueList As New CValueList
		''' <summary>valueMinMax</summary>
		''' <value>■パネルコンストレインのvalueMinMax<br/></value>
		''' <returns>パネルコンストレインのvalueMinMax</returns>
		Public Property ValueMinMax() As CValueMinMax
			Get
				Return myValueMinMax
			End Get
			Set(ByVal Value As CValueMinMax)
				myValueMinMax = Value
			End Set
		End Property
		''' <summary>
		''' Created up front for the same reason as ValueList: Copy and Equals dereference it
		''' directly.
		''' </summary>
		Private myValueMinMax As CValueMinMax = New CValueMinMax
		''' <summary>パネルコンストレインのvalue</summary>
		''' <value>■パネルコンストレインのvalue<br/>
		''' <term>int</term></value>
		''' <returns>パネルコンストレインのvalue</returns>
		Public Property ValueInt() As Int64
			Get
				Return myValueInt
			End Get
			Set(ByVal Value As Int64)
				myValueInt = Value
			End Set
		End Property
		''' <summary>
		''' Defaults to 0, so an unset ValueInt and an explicit 0 compare equal.
		''' </summary>
		Private myValueInt As Int64 = 0

		''' <summary>
		''' CTriggerInf
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As CTriggerInf
			Dim objSet As CTriggerInf
			' The strings are immutable and can be shared. ValueList and ValueMinMax go through
			' their Copy methods, so editing the copy's list or range leaves this instance
			' unchanged; CValueList.Copy fills a new list with a Copy of each CValueInf.
			objSet = New CTriggerInf With {
				.Type = Type,
				.ValueStr = ValueStr,
				.ValueList = Me.ValueList.Copy(),
				.ValueMinMax = Me.ValueMinMax.Copy(),
				.ValueInt = Me.ValueInt
				}

			Return objSet
		End Function

		''' <summary>オブジェクト比較</summary>
		''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
			' objInfo must not be Nothing, because the With block dereferences it at once.
			' Example: with equal Type and ValueStr but Min 1 against Min 2, the method returns
			' False at the ValueMinMax check and never compares ValueInt.
			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.ValueStr.Equals(.ValueStr) Then Return False
				' This calls CValueList's overload, which needs equal counts and compares the
				' entries pairwise by index. The same entries in a different order therefore
				' compare unequal, and a Nothing list on the argument gives False.
				If Not Me.ValueList.Equals(.ValueList) Then Return False
				If Not Me.ValueMinMax.Equals(.ValueMinMax) Then Return False
				If Not Me.ValueInt.Equals(.ValueInt) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
