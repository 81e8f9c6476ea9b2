' Holds the scanner image-area settings: three string options for outer-frame erase,
' document-glass frame erase and 2in1/4in1 alignment, plus one nested auto-erase Parameter object.
' Copy and Equals each cover the same four members, so a new member must be added to both.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent
	''' <summary>
	''' クラス		：CScannerImageArea
	''' </summary>
	Public Class CScannerImageArea

#Region "定数定義"
#End Region

#Region "Private変数定義"
		'自動枠消し
		Public Property AutoOuterErase() As String
			Get
				Return myAutoOuterErase
			End Get
			Set(ByVal Value As String)
				myAutoOuterErase = Value
			End Set
		End Property
		''' <summary>
		''' The three string options start as empty strings and accept any value, because no
		''' constants restrict them in this class.
		''' </summary>
		Private myAutoOuterErase As String = ""

		'枠検知消し設定
		Public Property AutoErase() As Parameter.CAutoErase
			Get
				Return myAutoErase
			End Get
			Set(ByVal Value As Parameter.CAutoErase)
				myAutoErase = Value
			End Set
		End Property
		Private myAutoErase As New Parameter.CAutoErase

		'2in1/4in1位置揃え
		Public Property RepeatAdjust() As String
			Get
				Return myRepeatAdjust
			End Get
			Set(ByVal Value As String)
				myRepeatAdjust = Value
			End Set
		End Property
		Private myRepeatAdjust As String = ""

		'原稿台枠消し
		Public Property AdfOuterErase() As String
			Get
				Return myAdfOuterErase
			End Get
			Set(ByVal Value As String)
				myAdfOuterErase = Value
			End Set
		End Property
		Private myAdfOuterErase As String = ""

#End Region

#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CScannerImageArea
			Dim dest As New CScannerImageArea
			With dest
				.AutoOuterErase = Me.AutoOuterErase
				' Only AutoErase goes through its own Copy; the strings are assigned directly,
				' since .NET strings are immutable.
				.AutoErase = Me.AutoErase.Copy
				.RepeatAdjust = Me.RepeatAdjust
				.AdfOuterErase = Me.AdfOuterErase
			End With
			Return dest
		End Function
#End Region

#Region "Equalsメソッド"
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>True:一致、False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
			' objInfo and every member on Me must be non-Nothing. Two instances that both hold the
			' initial empty strings compare equal, but a string set to Nothing makes this throw.
			' The method returns False at the first member that differs.
			With objInfo
				If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
				If Me.AutoErase.Equals(.AutoErase) = False Then Return False
				If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then Return False
				If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then Return False
			End With
			Return True
		End Function
#End Region

	End Class

End Namespace
