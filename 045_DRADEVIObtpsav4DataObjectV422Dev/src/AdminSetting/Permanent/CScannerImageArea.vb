' Holds scanner image-area erase settings: three strings and a nested auto-erase object. Copy
' assigns the strings and the nested object's Copy result. Equals compares the four members in
' order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	Public Class CScannerImageArea
		''' <summary>
		''' The strings default to "" instead of Nothing, so Equals can call String.Equals on a new
		''' instance. Setting any of them to Nothing makes Equals throw.
		''' </summary>
		Private myAutoOuterErase As String = ""
		Private myAutoErase As New CAutoErase
		Private myRepeatAdjust As String = "" 'V3L35-426
		Private myAdfOuterErase As String = "" 'V3L35-426 'V3L35-469

		Public Property AutoOuterErase() As String
			Get
				Return myAutoOuterErase
			End Get
			Set(ByVal Value As String)
				myAutoOuterErase = Value
			End Set
		End Property

		Public Property AutoErase() As CAutoErase
			Get
				Return myAutoErase
			End Get
			Set(ByVal Value As CAutoErase)
				myAutoErase = Value
			End Set
		End Property

		Public Property RepeatAdjust() As String 'V3L35-426
			Get
				Return myRepeatAdjust
			End Get
			Set(ByVal value As String)
				myRepeatAdjust = value
			End Set
		End Property

		Public Property AdfOuterErase() As String 'V3L35-426 'V3L35-469
			Get
				Return myAdfOuterErase
			End Get
			Set(ByVal value As String)
				myAdfOuterErase = value
			End Set
		End Property

		Public Function Copy() As CScannerImageArea
			Dim objInfo As New CScannerImageArea
			With objInfo
				.AutoOuterErase = AutoOuterErase
				.AutoErase = AutoErase.Copy
				.RepeatAdjust = RepeatAdjust 'V3L35-426
				.AdfOuterErase = AdfOuterErase 'V3L35-426 'V3L35-469
			End With
			Return objInfo
		End Function

		''' <summary>
		''' objInfo must be non-Nothing. String comparisons are case-sensitive.
		''' </summary>
		Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
			With objInfo
				If Not AutoOuterErase.Equals(.AutoOuterErase) Then Return False
				If Not AutoErase.Equals(.AutoErase) Then Return False
				If Not RepeatAdjust.Equals(.RepeatAdjust) Then Return False 'V3L35-426
				If Not AdfOuterErase.Equals(.AdfOuterErase) Then Return False 'V3L35-426 'V3L35-469
			End With
			Return True
		End Function
	End Class
End Namespace
