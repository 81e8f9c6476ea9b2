' Holds thirteen copy-related options, twelve as strings and one, AmsSelect, as a nested object.
' Copy rebuilds all thirteen on a new instance. Equals compares the same thirteen in the same
' order and returns at the first mismatch. Every value is stored and compared as plain text, and
' the class itself checks none of them.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    Public Class CCopySetting

        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                myAutoSort = value
            End Set
        End Property
        ''' <summary>
        ''' Each string starts as "" rather than Nothing, which Equals needs because it calls Equals
        ''' directly on Me's values.
        ''' </summary>
        Private myAutoSort As String = ""

        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property
        Private myMagnification As String = ""

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property
        Private myA6WithPaostCard As String = ""

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property
        Private mySmallSizeCopy As String = ""

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property
        Private myAutoBooklet As String = ""

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property
        Private myInterSheetTray As String = ""

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property
        Private myPriorityBrankSheetTray As String = ""

        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                myAmsSelect = value
            End Set
        End Property
        ''' <summary>
        ''' The only nested object here. It is created with the instance because Copy and Equals
        ''' call into it without a Nothing check.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect

        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property
        Private myForceTraySelect As String = ""

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property
        Private myReversePaper As String = ""

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property
        Private myPlatenCopyDirection As String = ""

        ''' <summary>
        ''' Held as text even where digits are expected, so Equals compares characters, not numbers:
        ''' "1" and "01" count as different.
        ''' </summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property
        Private myValidDigitShiftValue As String = ""

        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property
        Private myThreeFoldingSide As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are assigned as they are, being immutable. AmsSelect is taken from its own Copy
        ''' rather than shared, so how deep that part goes depends on CAmsSelect.Copy. A property
        ''' added to the class is lost on copy until it is listed here.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim newObj As New CCopySetting
            With newObj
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
            Return newObj
        End Function

        ''' <summary>
        ''' Overloads adds a typed variant beside Object.Equals, so it is chosen only when the
        ''' argument is statically a CCopySetting. objInfo must not be Nothing. Comparison is
        ''' ordinal and case-sensitive, so an AutoSort of "On" and one of "on" make the objects
        ''' unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            With objInfo
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
                ' This is the one comparison handed to a nested Equals; every other line compares
                ' strings.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
                ' The last of the thirteen checks. A property left out of this list would let two
                ' objects that differ only in it compare equal.
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
