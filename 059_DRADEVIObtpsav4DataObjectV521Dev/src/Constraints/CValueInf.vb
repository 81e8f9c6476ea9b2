' Wraps a single CTargetValue so it can be serialized in the constraints XML namespace, copied and
' compared as a value.
Imports System.Xml.Serialization

Namespace Constraints
	''' <summary>
	'''  ペアとなる情報格納クラス
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Constraints")> _
	Public Class CValueInf

		''' <summary>
		''' ターゲット
		''' </summary>
		Dim myTargetValue As CTargetValue
		''' <summary>
		''' ターゲット
		''' </summary>
		Public Property TargetValue() As CTargetValue
			Get
				Return myTargetValue
			End Get
			Set(ByVal value As CTargetValue)
				myTargetValue = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' The target is created here so Copy and Equals can use TargetValue on a freshly built
			' instance; assigning Nothing to the property later removes that guarantee.
			myTargetValue = New CTargetValue
		End Sub

		''' <summary>
		''' 値のコピー
		''' </summary>
		Public Function Copy() As CValueInf
			Dim Result As New CValueInf
			With DirectCast(Result, CValueInf)
				' The new holder's target is whatever CTargetValue.Copy returns, replacing the one
				' its constructor made.
				.TargetValue = Me.TargetValue.Copy
			End With

			Return Result
		End Function

		''' <summary>
		''' 2つのリストの内容を比較します
		''' </summary>
		''' <param name="objInfo">比較対象のリスト</param>
		''' <returns>True：同じ内容, False：異なる内容</returns>
		Public Function Equals(ByVal objInfo As CValueInf) As Boolean
			With DirectCast(objInfo, CValueInf)
				' Equality rests entirely on CTargetValue.Equals, since the holder has no other
				' state to compare.
				If Not Me.TargetValue.Equals(.TargetValue) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
