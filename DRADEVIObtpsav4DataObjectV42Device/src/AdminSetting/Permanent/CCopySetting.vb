' Groups the permanent copy settings: twelve strings that start empty and one nested AmsSelect
' object created with the instance. Copy builds a new instance, assigning each string directly and
' passing AmsSelect through its own Copy. The Equals overload compares the same thirteen values in
' declaration order, stopping at the first difference. Any value added to the class must be added
' to both methods, or copies and comparisons will leave it out.
Namespace AdminSetting.Permanent
	Public Class CCopySetting
		''' <summary>
		''' Every string starts as "" rather than Nothing, which Equals needs because it calls the
		''' instance Equals on each of them.
		''' </summary>
		Private myAutoSort As String = ""
		Private myMagnification As String = ""
		Private myA6WithPaostCard As String = ""
		Private mySmallSizeCopy As String = ""
		Private myAutoBooklet As String = ""
		Private myInterSheetTray As String = ""
		Private myPriorityBrankSheetTray As String = ""
		''' <summary>
		''' Created with the instance so Copy and Equals can call into it without a guard; assigning
		''' Nothing through the setter makes both throw.
		''' </summary>
		Private myAmsSelect As New Parameter.CAmsSelect
		Private myForceTraySelect As String = ""
		Private myReversePaper As String = ""
		Private myPlatenCopyDirection As String = ""
		Private myValidDigitShiftValue As String = ""
		Private myThreeFoldingSide As String = ""

		Public Property AutoSort() As String
			Get
				Return myAutoSort
			End Get
			Set(ByVal Value As String)
				myAutoSort = Value

			End Set
		End Property

		Public Property Magnification() As String
			Get
				Return myMagnification
			End Get
			Set(ByVal Value As String)
				myMagnification = Value

			End Set
		End Property

		Public Property A6WithPaostCard() As String
			Get
				Return myA6WithPaostCard
			End Get
			Set(ByVal Value As String)
				myA6WithPaostCard = Value

			End Set
		End Property

		Public Property SmallSizeCopy() As String
			Get
				Return mySmallSizeCopy
			End Get
			Set(ByVal Value As String)
				mySmallSizeCopy = Value

			End Set
		End Property

		Public Property AutoBooklet() As String
			Get
				Return myAutoBooklet
			End Get
			Set(ByVal Value As String)
				myAutoBooklet = Value

			End Set
		End Property

		Public Property InterSheetTray() As String
			Get
				Return myInterSheetTray
			End Get
			Set(ByVal Value As String)
				myInterSheetTray = Value

			End Set
		End Property

		Public Property PriorityBrankSheetTray() As String
			Get
				Return myPriorityBrankSheetTray
			End Get
			Set(ByVal Value As String)
				myPriorityBrankSheetTray = Value

			End Set
		End Property

		Public Property AmsSelect() As Parameter.CAmsSelect
			Get
				Return myAmsSelect
			End Get
			Set(ByVal Value As Parameter.CAmsSelect)
				myAmsSelect = Value

			End Set
		End Property

		Public Property ForceTraySelect() As String
			Get
				Return myForceTraySelect
			End Get
			Set(ByVal Value As String)
				myForceTraySelect = Value

			End Set
		End Property

		Public Property ReversePaper() As String
			Get
				Return myReversePaper
			End Get
			Set(ByVal Value As String)
				myReversePaper = Value

			End Set
		End Property

		Public Property PlatenCopyDirection() As String
			Get
				Return myPlatenCopyDirection
			End Get
			Set(ByVal Value As String)
				myPlatenCopyDirection = Value

			End Set
		End Property

		Public Property ValidDigitShiftValue() As String
			Get
				Return myValidDigitShiftValue
			End Get
			Set(ByVal Value As String)
				myValidDigitShiftValue = Value

			End Set
		End Property

		Public Property ThreeFoldingSide() As String
			Get
				Return myThreeFoldingSide
			End Get
			Set(ByVal Value As String)
				myThreeFoldingSide = Value
			End Set
		End Property


		''' <summary>
		''' Strings are shared as references, which is enough because .NET strings are immutable;
		''' AmsSelect is handed to its own Copy and must be non-Nothing.
		''' </summary>
		Public Function Copy() As CCopySetting
			Dim objCopy As New CCopySetting

			With objCopy
				.AutoSort = Me.AutoSort
				.Magnification = Me.Magnification
				.A6WithPaostCard = Me.A6WithPaostCard
				.SmallSizeCopy = Me.SmallSizeCopy
				.AutoBooklet = Me.AutoBooklet
				.InterSheetTray = Me.InterSheetTray
				.PriorityBrankSheetTray = Me.PriorityBrankSheetTray
				.AmsSelect = Me.AmsSelect.Copy
				.ForceTraySelect = Me.ForceTraySelect
				.ReversePaper = Me.ReversePaper
				.PlatenCopyDirection = Me.PlatenCopyDirection
				.ValidDigitShiftValue = Me.ValidDigitShiftValue
				.ThreeFoldingSide = Me.ThreeFoldingSide
			End With

			Return objCopy
		End Function

		Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

			' Returns False at the first differing value. objInfo must be non-Nothing, and each
			' string on this side must be non-Nothing for its instance Equals call; a Nothing on
			' objInfo's side simply compares unequal.
			With objInfo

				' String.Equals is ordinal and case-sensitive here, so "On" and "on" count as
				' different settings.
				If AutoSort.Equals(.AutoSort) = False Then
					Return False
				End If

				If Magnification.Equals(.Magnification) = False Then
					Return False
				End If

				If A6WithPaostCard.Equals(.A6WithPaostCard) = False Then
					Return False
				End If

				If SmallSizeCopy.Equals(.SmallSizeCopy) = False Then
					Return False
				End If

				If AutoBooklet.Equals(.AutoBooklet) = False Then
					Return False
				End If

				If InterSheetTray.Equals(.InterSheetTray) = False Then
					Return False
				End If

				If PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then
					Return False
				End If

				' Whether two AmsSelect objects match is decided by CAmsSelect's own Equals.
				If AmsSelect.Equals(.AmsSelect) = False Then
					Return False
				End If

				If ForceTraySelect.Equals(.ForceTraySelect) = False Then
					Return False
				End If

				If ReversePaper.Equals(.ReversePaper) = False Then
					Return False
				End If

				If PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then
					Return False
				End If

				If ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then
					Return False
				End If

				If ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then
					Return False
				End If

			End With

			Return True

		End Function

	End Class


End Namespace
