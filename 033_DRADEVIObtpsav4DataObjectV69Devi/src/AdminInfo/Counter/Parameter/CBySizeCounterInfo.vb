Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization
Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' One per-size counter entry. All four fields are strings that start as "", so a new instance
	''' can be copied and compared without setting anything.
	''' </summary>
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter.Parameter")> _
	Public Class CBySizeCounterInfo

		' プロパティリセット用定数宣言
		''' <summary>
		''' CUSTOMPAPER1
		''' </summary>
		Public Const CUSTOMPAPER1 As String = "CustomPaper1"
		''' <summary>
		''' CUSTOMPAPER2
		''' </summary>
		Public Const CUSTOMPAPER2 As String = "CustomPaper2"
		''' <summary>
		''' CUSTOMPAPER3
		''' </summary>
		Public Const CUSTOMPAPER3 As String = "CustomPaper3"
		''' <summary>
		''' CUSTOMPAPER4
		''' </summary>
		Public Const CUSTOMPAPER4 As String = "CustomPaper4"
		''' <summary>
		''' CUSTOMPAPER5
		''' </summary>
		Public Const CUSTOMPAPER5 As String = "CustomPaper5"
		''' <summary>
		''' CUSTOMPAPER6
		''' </summary>
		Public Const CUSTOMPAPER6 As String = "CustomPaper6"
		''' <summary>
		''' CUSTOMPAPER7
		''' </summary>
		Public Const CUSTOMPAPER7 As String = "CustomPaper7"
		''' <summary>
		''' CUSTOMPAPER8
		''' </summary>
		Public Const CUSTOMPAPER8 As String = "CustomPaper8"
		''' <summary>
		''' CUSTOMPAPER9
		''' </summary>
		Public Const CUSTOMPAPER9 As String = "CustomPaper9"
		''' <summary>
		''' CUSTOMPAPER10
		''' </summary>
		Public Const CUSTOMPAPER10 As String = "CustomPaper10"
		''' <summary>
		''' CUSTOMPAPER11
		''' </summary>
		Public Const CUSTOMPAPER11 As String = "CustomPaper11"
		''' <summary>
		''' CUSTOMPAPER12
		''' </summary>
		Public Const CUSTOMPAPER12 As String = "CustomPaper12"
		''' <summary>
		''' CUSTOMPAPER13
		''' </summary>
		Public Const CUSTOMPAPER13 As String = "CustomPaper13"
		''' <summary>
		''' CUSTOMPAPER14
		''' </summary>
		Public Const CUSTOMPAPER14 As String = "CustomPaper14"
		''' <summary>
		''' CUSTOMPAPER15
		''' </summary>
		Public Const CUSTOMPAPER15 As String = "CustomPaper15"
		''' <summary>
		''' CUSTOMPAPER16
		''' </summary>
		Public Const CUSTOMPAPER16 As String = "CustomPaper16"
		''' <summary>
		''' CUSTOMPAPER17
		''' </summary>
		Public Const CUSTOMPAPER17 As String = "CustomPaper17"

		''' <summary>
		''' CUSTOMPAPER18
		''' </summary>
		Public Const CUSTOMPAPER18 As String = "CustomPaper18"

		''' <summary>
		''' CUSTOMPAPER19
		''' </summary>
		Public Const CUSTOMPAPER19 As String = "CustomPaper19"

		''' <summary>
		''' CUSTOMPAPER20
		''' </summary>
		Public Const CUSTOMPAPER20 As String = "CustomPaper20"


		''' <summary>
		''' 印刷総数を扱います
		''' </summary>
		Private myIndex As String = ""
		''' <summary>
		''' 印刷総数を扱います
		''' </summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property


		''' <summary>
		''' サイズコードを返します
		''' </summary>
		Private mySizeCode As String = ""
		''' <summary>
		''' サイズコード
		''' </summary>
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property

		''' <summary>
		''' 用紙タイプ
		''' </summary>
		Private myPaperType As String = ""
		''' <summary>
		''' 用紙タイプ
		''' </summary>
		Public Property PaperType() As String
			Get
				Return myPaperType
			End Get
			Set(ByVal Value As String)
				myPaperType = Value
			End Set
		End Property

		''' <summary>
		''' カウントを返します
		''' </summary>
		Private myCount As String = ""
		''' <summary>
		''' カウント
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
		Public Function Copy() As CBySizeCounterInfo
			' Copying the string references gives an independent copy, since strings are
			' immutable. A field added to this class must also be added here and in Equals.
			Dim pCloneObj As CBySizeCounterInfo = New CBySizeCounterInfo

			With pCloneObj
				.Index = Me.Index
				.SizeCode = Me.SizeCode
				.PaperType = Me.PaperType
				.Count = Me.Count
			End With


			Return pCloneObj
		End Function

		''核
		Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
			' objInfo must not be Nothing, and no field on either side may be Nothing.
			Dim pCloneObj As CBySizeCounterInfo = objInfo

			' String.Equals is ordinal and case-sensitive, so "A4" and "a4" differ, and a Count of
			' "010" differs from "10".
			If Not Me.Index.Equals(pCloneObj.Index) Then
				Return False
			End If
			If Not Me.SizeCode.Equals(pCloneObj.SizeCode) Then
				Return False

			End If
			If Not Me.PaperType.Equals(pCloneObj.PaperType) Then
				Return False

			End If
			If Not Me.Count.Equals(pCloneObj.Count) Then
				Return False

			End If
			' Reached only when Index, SizeCode, PaperType and Count all match. The order of the
			' checks does not change the result.
			Return True 'すべてcompare OK
		End Function


	End Class

End Namespace
