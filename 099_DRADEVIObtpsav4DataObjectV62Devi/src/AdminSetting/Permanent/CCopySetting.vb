' Holds copy-function defaults as twelve text options plus one nested Parameter.CAmsSelect. Every
' text option starts as an empty string, and nothing checks its content. Copy and Equals cover all
' thirteen settings in declaration order, Copy through plain assignment for the strings and
' CAmsSelect.Copy for the nested object, Equals through ordinal string comparison and
' CAmsSelect.Equals. A setting added later needs matching lines in both methods.
Namespace AdminSetting.Permanent
    Public Class CCopySetting

#Region "Field"

        ''' <summary>Auto Sort</summary>
        Private myAutoSort As String = ""

        '''<summary>Magnification</summary>
        Private myMagnification As String = ""

        ''' <summary>A6 With Post Card</summary>
        Private myA6WithPaostCard As String = ""

        ''' <summary>Small Size Copy</summary>
        Private mySmallSizeCopy As String = ""

        ''' <summary>Auto Booklet</summary>
        Private myAutoBooklet As String = ""

        ''' <summary>Inter Sheet Tray</summary>
        Private myInterSheetTray As String = ""

        ''' <summary>Priority Brank Sheet Tray</summary>
        Private myPriorityBrankSheetTray As String = ""

        ''' <summary>Ams Select</summary>
        Private myAmsSelect As New Parameter.CAmsSelect

        ''' <summary>Force Tray Select</summary>
        Private myForceTraySelect As String = ""

        ''' <summary>Reverse Paper</summary>
        Private myReversePaper As String = ""

        ''' <summary>Platen Copy Direction</summary>
        Private myPlatenCopyDirection As String = ""

        ''' <summary>Valid Digit Shift Value</summary>
        Private myValidDigitShiftValue As String = ""

        ''' <summary>Three Folding Side</summary>
        Private myThreeFoldingSide As String = ""
#End Region

#Region "Property"
        ''' <summary>Auto Sort</summary>
        Public Property AutoSort() As String
            Get
                Return Me.myAutoSort
            End Get
            Set(ByVal value As String)
                Me.myAutoSort = value
            End Set
        End Property

        ''' <summary>Magnification</summary>
        Public Property Magnification() As String
            Get
                ' Magnification, like ValidDigitShiftValue, is held as text, so any numeric
                ' meaning is left to the code that reads it; no parsing or range check happens
                ' here.
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property

        ''' <summary>A6 With Post Card</summary>
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property

        ''' <summary>Small Size Copy</summary>
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property

        ''' <summary>Auto Booklet</summary>
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property

        ''' <summary>Inter Sheet Tray</summary>
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property

        ''' <summary>Priority Brank Sheet Tray</summary>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property

        ''' <summary>Ams Select</summary>
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                ' Returns the stored CAmsSelect itself, so edits made through the returned object
                ' change this setting directly.
                Return myAmsSelect
            End Get
            Set(ByVal value As Parameter.CAmsSelect)
                ' A Nothing assigned here is stored; Copy and Equals then need a non-Nothing
                ' AmsSelect on this instance.
                myAmsSelect = value
            End Set
        End Property

        ''' <summary>Force Tray Select</summary>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property

        ''' <summary>Reverse Paper</summary>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property

        ''' <summary>Platen Copy Direction</summary>
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property

        ''' <summary>Valid Digit Shift Value</summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        ''' <summary>Three Folding Side</summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' No work needed: field initialisers give every string an empty value and AmsSelect a new
        ''' instance, so a fresh object is ready for Copy and Equals.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CCopySetting

            ' Properties are set on a new instance in declaration order; strings are immutable, so
            ' sharing them lets no change leak between the two objects, and AmsSelect is the only
            ' member that needs its own Copy.
            Dim objInfo As New CCopySetting

            With objInfo
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' The nested selection is copied rather than assigned, so the new object does not
                ' take over this instance's AmsSelect reference.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            ' The returned object belongs to the caller; setting its strings leaves this instance
            ' unchanged.
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean

            With objInfo
                ' Fields are compared in order and the first mismatch returns False. String Equals
                ' is ordinal: AutoSort of On against on fails, and an empty string never equals
                ' Nothing. Every string on this instance must be non-Nothing, as must objInfo.
                If Me.AutoSort.Equals(.AutoSort) = False Then Return False
                If Me.Magnification.Equals(.Magnification) = False Then Return False
                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False

                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                ' AmsSelect is compared through its own Equals, so what counts as equal there is
                ' decided by CAmsSelect.
                If Me.AmsSelect.Equals(.AmsSelect) = False Then Return False

                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                ' ThreeFoldingSide is the last check; a field with no line here would let two
                ' objects that differ only in it compare as equal.
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
            End With

            ' Reached only when all thirteen settings matched.
            Return True
        End Function
    End Class
End Namespace
