' Holds copy-function settings: twelve string options, from AutoSort to ThreeFoldingSide, and one
' nested CAmsSelect. Copy builds a new instance and sets every property from this one, duplicating
' only AmsSelect through its own Copy, since strings are immutable and may be shared. Equals
' compares the same thirteen properties in the same order and returns False at the first mismatch,
' so both methods must gain a line whenever a property is added.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCopySetting
        ''' <summary>
        ''' Every string starts as "", and Equals depends on that. It calls Equals on this
        ''' instance's value, so a property set to Nothing throws NullReferenceException there,
        ''' while Nothing on the other side only compares unequal.
        ''' </summary>
        Dim myAutoSort As String = ""
        Dim myMagnification As String = ""
        Dim myA6WithPaostCard As String = ""
        Dim mySmallSizeCopy As String = ""
        Dim myAutoBooklet As String = ""
        Dim myInterSheetTray As String = ""
        Dim myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' The only nested object, created up front so Copy and Equals can call into it on a fresh
        ''' instance.
        ''' </summary>
        Dim myAmsSelect As New CAmsSelect
        Dim myForceTraySelect As String = ""
        Dim myReversePaper As String = ""
        Dim myPlatenCopyDirection As String = ""
        ''' <summary>
        ''' Kept as text like the other options. Nothing here parses it, so "05" and "5" are
        ''' different values to Equals.
        ''' </summary>
        Dim myValidDigitShiftValue As String = ""
        Dim myThreeFoldingSide As String = ""

        Public Property AutoSort() As String
            Get
                Return Me.myAutoSort
            End Get
            Set(ByVal Value As String)
                Me.myAutoSort = Value
            End Set
        End Property
        Public Property Magnification() As String
            Get
                Return Me.myMagnification
            End Get
            Set(ByVal Value As String)
                Me.myMagnification = Value
            End Set
        End Property
        Public Property A6WithPaostCard() As String
            Get
                Return Me.myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                Me.myA6WithPaostCard = Value
            End Set
        End Property
        Public Property SmallSizeCopy() As String
            Get
                Return Me.mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                Me.mySmallSizeCopy = Value
            End Set
        End Property
        Public Property AutoBooklet() As String
            Get
                Return Me.myAutoBooklet
            End Get
            Set(ByVal Value As String)
                Me.myAutoBooklet = Value
            End Set
        End Property
        Public Property InterSheetTray() As String
            Get
                Return Me.myInterSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myInterSheetTray = Value
            End Set
        End Property
        Public Property PriorityBrankSheetTray() As String
            Get
                Return Me.myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myPriorityBrankSheetTray = Value
            End Set
        End Property
        Public Property AmsSelect() As CAmsSelect
            Get
                Return Me.myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                Me.myAmsSelect = value
            End Set
        End Property
        Public Property ForceTraySelect() As String
            Get
                Return Me.myForceTraySelect
            End Get
            Set(ByVal Value As String)
                Me.myForceTraySelect = Value
            End Set
        End Property
        Public Property ReversePaper() As String
            Get
                Return Me.myReversePaper
            End Get
            Set(ByVal Value As String)
                Me.myReversePaper = Value
            End Set
        End Property
        Public Property PlatenCopyDirection() As String
            Get
                Return Me.myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                Me.myPlatenCopyDirection = Value
            End Set
        End Property
        Public Property ValidDigitShiftValue() As String
            Get
                Return Me.myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                Me.myValidDigitShiftValue = Value
            End Set
        End Property
        Public Property ThreeFoldingSide() As String
            Get
                Return Me.myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                Me.myThreeFoldingSide = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigns through the public setters in declaration order. A property left out of this
        ''' list would keep its default "" in the copy instead of this instance's value.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim ret As New CCopySetting
            With ret
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' Duplicated rather than shared, so edits to the copy's AmsSelect do not reach
                ' this instance.
                .AmsSelect = Me.AmsSelect.Copy()
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With
            Return (ret)
        End Function
        ''' <summary>
        ''' String comparison is ordinal and case-sensitive, so "On" and "on" differ. objInfo must
        ''' not be Nothing, because the first check reads .AutoSort from it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            With objInfo
                If Not Me.AutoSort.Equals(.AutoSort) Then Return (False)
                If Not Me.Magnification.Equals(.Magnification) Then Return (False)
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return (False)
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return (False)
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return (False)
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return (False)
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return (False)
                ' Delegates to CAmsSelect.Equals, whose own rules decide the result for this
                ' nested part.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return (False)
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return (False)
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return (False)
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return (False)
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return (False)
                ' This is the last check; reaching Return True means all thirteen properties
                ' matched.
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
