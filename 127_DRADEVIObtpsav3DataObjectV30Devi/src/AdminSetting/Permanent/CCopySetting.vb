' Collects copy-function settings: twelve text values and one nested AMS selection object. Copy
' builds a new instance that shares the immutable strings and takes the AMS selection from its own
' Copy. Equals compares the same thirteen properties in declaration order and returns False at the
' first mismatch. Every text value is compared with String.Equals, which is ordinal and
' case-sensitive, and the class never normalizes any value.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CCopySetting
		' Field
		Private myAutoSort As String = ""
		''' <summary>
		''' All text settings default to "". Two freshly built instances can therefore differ only
		''' in what CAmsSelect.Equals reports for their AMS selections.
		''' </summary>
		Private myMagnification As String = ""
		Private myA6WithPaostCard As String = ""
		Private mySmallSizeCopy As String = ""
		Private myAutoBooklet As String = ""
		Private myInterSheetTray As String = ""
		Private myPriorityBrankSheetTray As String = ""
		''' <summary>
		''' This is the only nested object, and creating it as a new instance lets Copy and Equals
		''' call into it immediately.
		''' </summary>
		Private myAmsSelect As New Parameter.CAmsSelect
		Private myForceTraySelect As String = ""
		Private myReversePaper As String = ""
		Private myPlatenCopyDirection As String = ""
		''' <summary>
		''' Kept as text with no numeric parsing, so "5" and "05" count as different values in
		''' Equals.
		''' </summary>
		Private myValidDigitShiftValue As String = ""
		Private myThreeFoldingSide As String = ""

		' Class Property
		Public Property AutoSort() As String
			Get
				Return (myAutoSort)
			End Get
			Set(ByVal Value As String)
				myAutoSort = Value
			End Set
		End Property
		Public Property Magnification() As String
			Get
				Return (myMagnification)
			End Get
			Set(ByVal Value As String)
				myMagnification = Value
			End Set
		End Property
		Public Property A6WithPaostCard() As String
			Get
				Return (myA6WithPaostCard)
			End Get
			Set(ByVal Value As String)
				myA6WithPaostCard = Value
			End Set
		End Property
		Public Property SmallSizeCopy() As String
			Get
				Return (mySmallSizeCopy)
			End Get
			Set(ByVal Value As String)
				mySmallSizeCopy = Value
			End Set
		End Property
		Public Property AutoBooklet() As String
			Get
				Return (myAutoBooklet)
			End Get
			Set(ByVal Value As String)
				myAutoBooklet = Value
			End Set
		End Property
		Public Property InterSheetTray() As String
			Get
				Return (myInterSheetTray)
			End Get
			Set(ByVal Value As String)
				myInterSheetTray = Value
			End Set
		End Property
		Public Property PriorityBrankSheetTray() As String
			Get
				Return (myPriorityBrankSheetTray)
			End Get
			Set(ByVal Value As String)
				myPriorityBrankSheetTray = Value
			End Set
		End Property
		Public Property AmsSelect() As Parameter.CAmsSelect
			Get
				Return (myAmsSelect)
			End Get
			Set(ByVal Value As Parameter.CAmsSelect)
				myAmsSelect = Value
			End Set
		End Property
		Public Property ForceTraySelect() As String
			Get
				Return (myForceTraySelect)
			End Get
			Set(ByVal Value As String)
				myForceTraySelect = Value
			End Set
		End Property
		Public Property ReversePaper() As String
			Get
				Return (myReversePaper)
			End Get
			Set(ByVal Value As String)
				myReversePaper = Value
			End Set
		End Property
		Public Property PlatenCopyDirection() As String
			Get
				Return (myPlatenCopyDirection)
			End Get
			Set(ByVal Value As String)
				myPlatenCopyDirection = Value
			End Set
		End Property
		Public Property ValidDigitShiftValue() As String
			Get
				Return (myValidDigitShiftValue)
			End Get
			Set(ByVal Value As String)
				myValidDigitShiftValue = Value
			End Set
		End Property
		Public Property ThreeFoldingSide() As String
			Get
				Return (myThreeFoldingSide)
			End Get
			Set(ByVal Value As String)
				myThreeFoldingSide = Value
			End Set
		End Property

		' Method
		Public Sub New()

		End Sub

		' Support Function
		Public Function Copy() As CCopySetting
			Dim cp As CCopySetting
			cp = New CCopySetting
			With cp
				.AutoSort = Me.AutoSort
				.Magnification = Me.Magnification
				.A6WithPaostCard = Me.A6WithPaostCard
				.SmallSizeCopy = Me.SmallSizeCopy
				.AutoBooklet = Me.AutoBooklet
				.InterSheetTray = Me.InterSheetTray
				.PriorityBrankSheetTray = Me.PriorityBrankSheetTray
				' The AMS selection is the only property that is not shared by reference with the
				' source.
				.AmsSelect = Me.AmsSelect.Copy
				.ForceTraySelect = Me.ForceTraySelect
				.ReversePaper = Me.ReversePaper
				.PlatenCopyDirection = Me.PlatenCopyDirection
				.ValidDigitShiftValue = Me.ValidDigitShiftValue
				.ThreeFoldingSide = Me.ThreeFoldingSide
			End With
			Copy = cp
		End Function

		''' <summary>
		''' objInfo must not be Nothing, and no property of this object may be Nothing, because
		''' members are read and Equals is called on them without checks. This method overloads
		''' Equals rather than overriding it, so a call through Object still uses reference
		''' equality.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
			With objInfo
				If Me.AutoSort.Equals(.AutoSort) = False Then
					Return (False)
				End If
				If Me.Magnification.Equals(.Magnification) = False Then
					Return (False)
				End If
				If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then
					Return (False)
				End If
				If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then
					Return (False)
				End If
				If Me.AutoBooklet.Equals(.AutoBooklet) = False Then
					Return (False)
				End If
				If Me.InterSheetTray.Equals(.InterSheetTray) = False Then
					Return (False)
				End If
				If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then
					Return (False)
				End If
				' Decided by CAmsSelect's own Equals, which is the only way this class compares
				' the selection.
				If Me.AmsSelect.Equals(.AmsSelect) = False Then
					Return (False)
				End If
				If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then
					Return (False)
				End If
				If Me.ReversePaper.Equals(.ReversePaper) = False Then
					Return (False)
				End If
				If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then
					Return (False)
				End If
				If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then
					Return (False)
				End If
				' This is the final check, so all thirteen properties matched once control reaches
				' Return True.
				If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function
	End Class
End Namespace
