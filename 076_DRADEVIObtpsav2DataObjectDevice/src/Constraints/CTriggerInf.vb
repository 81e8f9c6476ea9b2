' Describes one trigger condition for a constraint. Type holds one of the CONSTRAINT_TYPE_*
' strings, and the value sits in ValueStr, ValueList, ValueMinMax or ValueInt, depending on that
' type. All four value holders exist at once, starting as an empty string, an empty CValueList, a
' 0/0 CValueMinMax and 0. Copy builds an independent object by calling Copy on the list and the
' range. Equals walks the same members and stops at the first difference.
Namespace Constraints
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CTriggerInf

#Region "定数"
		'制限値タイプ
		'等値（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
		'積集合
		Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
		'以下（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"

		'以上（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"

		'Min/Max設定
		Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"

		'以下（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"

		'以上（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"

		'Min/Max設定
		Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"

		'Or（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"

		'Not（制限値のみ使用）
		Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"

#End Region

#Region "Properties"

		'制限値タイプ
		Private myType As String = ""

		''' <summary>
		''' Type is a free string, and nothing checks it against the constants above, so an unknown
		''' type is stored and compared like any other.
		''' </summary>
		Public Property Type() As String
			Get
				Return Me.myType
			End Get
			Set(ByVal value As String)
				Me.myType = value
			End Set
		End Property

		#Region "制限値が文字列の場合"

		'制限値（数値以外はValueListを利用）
		'文字列は１つ
		Public Property ValueStr() As String
			Get
				Return Me.myValueStr
			End Get
			Set(ByVal value As String)
				Me.myValueStr = value
			End Set
		End Property
		Private myValueStr As String = ""

		'制限値（数値以外はValueListを利用）
		'複数
		Public Property ValueList() As CValueList
			Get
				Return Me.myValueList
			End Get
			Set(ByVal value As CValueList)
				Me.myValueList = value
			End Set
		End Property
		''' <summary>
		''' The list starts empty rather than as Nothing so that Copy and Equals can call into it
		''' without a null check; assigning Nothing here makes both of them throw.
		''' </summary>
		Private myValueList As New CValueList

		#End Region

		#Region "制限値が数値の場合"
		'制限値（数値以外はValueListを利用）
		'最小値/最大値指定
		Public Property ValueMinMax() As CValueMinMax
			Get
				Return Me.myValueMinMax
			End Get
			Set(ByVal value As CValueMinMax)
				Me.myValueMinMax = value

			End Set
		End Property
		Private myValueMinMax As New CValueMinMax
		#End Region

		#Region "制限値が数値(Int)の場合 ※現状XSDに存在せず使用できない状態"
		'制限値（数値以外はValueListを利用）
		'boolean指定（自動boolean生成）
		Public Property ValueInt() As Long
			Get
				Return Me.myValueInt
			End Get
			Set(ByVal value As Long)
				Me.myValueInt = value

			End Set
		End Property
		Private myValueInt As Long = 0
		#End Region

#End Region

#Region "Public Method"


		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copied trigger information object</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CTriggerInf

			Dim ret As New CTriggerInf

			With ret
				.Type = Me.Type
				.ValueStr = Me.ValueStr
				' ValueList and ValueMinMax are copied through their own Copy methods, so the new
				' trigger shares no list or range object with this one. The string and the Long
				' are assigned directly.
				.ValueList = Me.ValueList.Copy
				.ValueMinMax = Me.ValueMinMax.Copy
				.ValueInt = Me.ValueInt
			End With

			Return ret

		End Function
		''' -----------------------------------------------------------
		''' <summary>
		''' is object same or not 
		''' </summary>
		''' <param name="objInfo">compare object</param>
		''' <returns>True:same False:different</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean

			' Compares Type, ValueStr, ValueList, ValueMinMax and ValueInt in that order, and
			' returns False at the first mismatch. ValueList compares counts first and then items
			' pairwise by position, so the same values in a different order are unequal.
			With objInfo
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.ValueStr.Equals(.ValueStr) Then
					Return False
				End If
				If Not Me.ValueList.Equals(.ValueList) Then
					Return False
				End If
				If Not Me.ValueMinMax.Equals(.ValueMinMax) Then
					Return False
				End If
				If Not Me.ValueInt.Equals(.ValueInt) Then
					Return False
				End If
			End With
			Return True

		End Function

#End Region

	End Class

End Namespace
