' Holds the Int64 min/max pair stored in CTriggerInf.ValueMinMax. Copy duplicates both bounds and
' Equals requires both to match. Nothing enforces Min <= Max.
Option Explicit On 
Option Strict On

Namespace Constraints
	''' <summary>
	''' パネルコンストレインMinMaxインフォメーション
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> _
	Public Class CValueMinMax
		''' <summary>min</summary>
		''' <value>■パネルコンストレインのmin<br/></value>
		''' <returns>パネルコンストレインのmin</returns>
		Public Property [Min]() As Int64
			Get
				Return myMin
			End Get
			Set(ByVal Value As Int64)
				myMin = Value
			End Set
		End Property
		''' <summary>
		''' Both bounds default to 0, so two fresh instances compare equal.
		''' </summary>
		Private myMin As Int64 = 0
		''' <summary>max</summary>
		''' <value>■パネルコンストレインのmax<br/></value>
		''' <returns>パネルコンストレインのmax</returns>
		Public Property [Max]() As Int64
			Get
				Return myMax
			End Get
			Set(ByVal Value As Int64)
				myMax = Value
			End Set
		End Property
		Private myMax As Int64 = 0

		''' <summary>
		''' CValueMinMax
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As CValueMinMax
			Dim objSet As CValueMinMax
			' Both fields are value types, so the copy shares nothing with this instance.
			objSet = New CValueMinMax With {
				.Min = Min,
				.Max = Me.Max
				}

			Return objSet
		End Function

		''' <summary>オブジェクト比較</summary>
		''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
			' objInfo must not be Nothing. Min is checked before Max, and each must match exactly.
			With objInfo
				If Not Me.Min.Equals(.Min) Then Return False
				If Not Me.Max.Equals(.Max) Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
