' Holds one copy counter as a Type label and a Count, both kept as text and serialised as XML
' under the Counter.Parameter namespace; Copy and Equals work field by field.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization
Namespace AdminInfo.Counter.Parameter

	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter.Parameter")> _
	Public Class CCopyCounterInfo
		''' <summary>
		''' 印刷総数を扱います
		''' </summary>
		Private myType As String = ""
		''' <summary>
		''' 印刷総数を保持します
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>
		''' 印刷総数を扱います
		''' </summary>
		Private myCount As String = ""
		''' <summary>
		''' 印刷総数を保持します
		''' </summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		''' <summary>
		'''  コンストラクタ
		''' </summary>
		Public Sub New()


		End Sub

		''核
		Public Function Copy() As CCopyCounterInfo
			Dim pCloneObj As CCopyCounterInfo = New CCopyCounterInfo

			With pCloneObj
				' Strings are immutable, so assigning them gives the copy values that later
				' changes to this object cannot reach.
				.Type = Me.Type
				.Count = Me.Count
			End With

			Return pCloneObj
		End Function

		''' <summary>
		''' 同一性検証
		''' </summary>
		Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
			' objInfo must not be Nothing; Type and Count are compared ordinally and
			' case-sensitively, so counts "10" and "010" are unequal.
			Dim pCloneObj As CCopyCounterInfo = objInfo

			If Not Me.Type.Equals(pCloneObj.Type) Then
				Return False

			End If

			If Not Me.Count.Equals(pCloneObj.Count) Then
				Return False

			End If
			Return True 'すべてcompare OK
		End Function
	End Class

End Namespace
