' Holds the scanner erase-area settings as strings plus one nested Parameter.CAutoErase object,
' and supports duplication and value comparison. Copy builds a new instance property by property
' and hands the nested object to its own Copy method. Equals compares the properties in the same
' order and returns False at the first difference. Both methods name every property explicitly, so
' a property added to the class must be added to both, or copies keep its default and comparisons
' ignore it.
Namespace AdminSetting.Permanent
	''' <summary>
	''' スキャナー面消し設定クラス
	''' </summary>
	Public Class CScannerImageArea
		''' <summary>
		''' 用紙外"Auto消し"設定
		''' </summary>
		Private myAutoOuterErase As String = ""
		''' <summary>
		''' "Auto消し"パラメータ設定
		''' </summary>
		Private myAutoErase As New Parameter.CAutoErase()
		''' <summary>
		''' リピート調整設定
		''' </summary>
		Private myRepeatAdjust As String = ""
		''' <summary>
		''' 原稿ガラスADF境界 設定
		''' </summary>
		Private myAdfOuterErase As String = ""

		''' <summary>
		''' 用紙外"Auto消し"設定を取得・設定します。
		''' </summary>
		Public Property AutoOuterErase() As String
			Get
				Return myAutoOuterErase
			End Get
			Set(ByVal Value As String)
				myAutoOuterErase = Value
			End Set
		End Property
		''' <summary>
		''' "Auto消し"パラメータ設定を取得・設定します。
		''' </summary>
		Public Property AutoErase() As Parameter.CAutoErase
			Get
				Return myAutoErase
			End Get
			Set(ByVal Value As Parameter.CAutoErase)
				' The reference is stored as given. Copy and Equals both call methods on it, so
				' assigning Nothing makes either of them raise NullReferenceException.
				myAutoErase = Value
			End Set
		End Property
		''' <summary>
		''' リピート調整設定を取得・設定します。
		''' </summary>
		Public Property RepeatAdjust() As String
			Get
				Return myRepeatAdjust
			End Get
			Set(ByVal Value As String)
				myRepeatAdjust = Value
			End Set
		End Property
		''' <summary>
		''' 原稿ガラスADF境界 設定を取得・設定します。
		''' </summary>
		Public Property AdfOuterErase() As String
			Get
				Return myAdfOuterErase
			End Get
			Set(ByVal Value As String)
				myAdfOuterErase = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' クラスの複製を返します。
		''' </summary>
		''' <returns>クラスの複製</returns>
		Public Function Copy() As CScannerImageArea
			Dim objNew As New CScannerImageArea()
			objNew.AutoOuterErase = Me.AutoOuterErase
			' Assigns whatever CAutoErase.Copy returns instead of this instance's own reference.
			objNew.AutoErase = Me.AutoErase.Copy()
			objNew.RepeatAdjust = Me.RepeatAdjust
			objNew.AdfOuterErase = Me.AdfOuterErase
			Return objNew
		End Function
		''' <summary>
		''' データの一致を検証します。
		''' </summary>
		''' <param name="objInfo">検証対象のオブジェクト</param>
		''' <returns>検証結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
			' objInfo must not be Nothing, and this instance's string properties must not be
			' Nothing, because each one is the target of an Equals call. String.Equals is ordinal
			' and case-sensitive, so "Auto" and "auto" differ. Because this is an Overloads with a
			' typed parameter, it is chosen only when the argument's static type is
			' CScannerImageArea; an Object-typed argument goes to Object.Equals.
			Dim objChk As CScannerImageArea = objInfo
			If Me.AutoOuterErase.Equals(objChk.AutoOuterErase) = False Then
				Return False
			End If
			' The result for this property depends entirely on the Equals method that CAutoErase
			' defines.
			If Me.AutoErase.Equals(objChk.AutoErase) = False Then
				Return False
			End If
			If Me.RepeatAdjust.Equals(objChk.RepeatAdjust) = False Then
				Return False
			End If
			If Me.AdfOuterErase.Equals(objChk.AdfOuterErase) = False Then
				Return False
			End If
			objChk = Nothing
			Return True
		End Function
	End Class
End Namespace
