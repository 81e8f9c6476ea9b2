' Holds scanner image-area settings as three string flags and one nested auto-erase object. The
' string members start as empty strings, no constants or Boolean views are declared, and the
' properties store whatever text they are given. Copy deep-copies only the nested object, and
' Equals compares all four members in order, stopping at the first difference.
Namespace AdminSetting.Permanent
	Public Class CScannerImageArea
		''' <summary>オートセンタリング設定(コピー)</summary>
		Private myAutoOuterErase As String
		''' <summary>クリア補正(コピー)</summary>
		Private myAutoErase As Parameter.CAutoErase
		''' <summary>原稿枠消し連写時自動追従(コピー)</summary>
		Private myRepeatAdjust As String
		''' <summary>ADF原稿枠消し(コピー)</summary>
		Private myAdfOuterErase As String

		''' <summary>
		''' オートセンタリングの取得または設定を行います
		''' </summary>
		Public Property AutoOuterErase() As String
			Get
				Return Me.myAutoOuterErase
			End Get
			Set(ByVal Value As String)
				Me.myAutoOuterErase = Value
			End Set
		End Property

		''' <summary>
		''' クリア補正取得または設定を行います
		''' </summary>
		Public Property AutoErase() As Parameter.CAutoErase
			Get
				Return Me.myAutoErase
			End Get
			Set(ByVal Value As Parameter.CAutoErase)
				Me.myAutoErase = Value
			End Set
		End Property

		''' <summary>
		''' 原稿枠消し連写時自動追従の取得または設定を行います
		''' </summary>
		Public Property RepeatAdjust() As String
			Get
				Return Me.myRepeatAdjust
			End Get
			Set(ByVal Value As String)
				Me.myRepeatAdjust = Value
			End Set
		End Property

		''' <summary>
		''' ADF原稿枠消しの取得または設定を行います
		''' </summary>
		Public Property AdfOuterErase() As String
			Get
				Return Me.myAdfOuterErase
			End Get
			Set(ByVal Value As String)
				Me.myAdfOuterErase = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' The strings start empty rather than Nothing, so Equals can call String.Equals on
			' them and two new objects compare equal.
			Me.myAutoOuterErase = ""
			Me.myAutoErase = New Parameter.CAutoErase
			Me.myRepeatAdjust = ""
			Me.myAdfOuterErase = ""
		End Sub

		''' <summary>
		''' クローン作成処理を行います
		''' </summary>
		Public Function Copy() As CScannerImageArea
			Dim objCopy As New CScannerImageArea
			objCopy.AutoOuterErase = Me.AutoOuterErase
			' Written without parentheses, but VB still calls Copy, so the clone gets its own
			' auto-erase object.
			objCopy.AutoErase = Me.AutoErase.Copy
			objCopy.RepeatAdjust = Me.RepeatAdjust
			objCopy.AdfOuterErase = Me.AdfOuterErase
			Return objCopy
		End Function

		''' <summary>
		''' 同値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True：一致　False：不一致</returns>
		Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
			' objInfo and the nested AutoErase on both sides must be non-Nothing. String checks
			' are ordinal and case-sensitive, so "" matches only "".
			With objInfo
				If Not (Me.AutoOuterErase.Equals(.AutoOuterErase)) Then
					Return False
				End If
				If Not (Me.AutoErase.Equals(.AutoErase)) Then
					Return False
				End If
				If Not (Me.RepeatAdjust.Equals(.RepeatAdjust)) Then
					Return False
				End If
				If Not (Me.AdfOuterErase.Equals(.AdfOuterErase)) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
