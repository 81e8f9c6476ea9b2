' Wraps one CTargetValue as an entry of CValueList; Copy and Equals simply delegate to that target
' value, and CValueList calls them for each element.
Option Explicit On 
Option Strict On

Namespace Constraints
	''' <summary>
	''' パネルコンストレインValueインフォメーション
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> _
	Public Class CValueInf
		''' <summary>targetValue</summary>
		''' <value>■パネルコンストレインのtargetValue<br/></value>
		''' <returns>パネルコンストレインのtargetValue</returns>
		Public Property [TargetValue]() As CTargetValue
			Get
				Return myTargetValue
			End Get
			Set(ByVal Value As CTargetValue)
				myTargetValue = Value
			End Set
		End Property
		''' <summary>
		''' Created up front so Copy and Equals can call into it without a null check.
		''' </summary>
		Private myTargetValue As New CTargetValue

		''' <summary>
		''' CValueInf
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As CValueInf
			Dim objSet As CValueInf
			objSet = New CValueInf With {
				.TargetValue = Me.TargetValue.Copy()
				}

			Return objSet
		End Function

		''' <summary>オブジェクト比較</summary>
		''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
			With objInfo
				' objInfo must not be Nothing; the result comes entirely from CTargetValue's
				' Equals.
				If Not Me.TargetValue.Equals(.TargetValue) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
