' Holds the copy-function admin settings as a flat record of text values plus one nested
' CAmsSelect. A constructor fills the defaults, Copy builds an independent duplicate, and Equals
' compares the two records member by member. The constructor leaves no member as Nothing, and Copy
' and Equals rely on that because both call methods on every member without a null check. Copy and
' Equals list the same thirteen members in the same order. A member added to the field list must
' also be added to the constructor, Copy and Equals, or it will be lost on copy and ignored on
' compare.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCopySetting

#Region "Param Accessor"
        Private myAutoSort As String

        Private myMagnification As String

        Private myA6WithPaostCard As String

        Private mySmallSizeCopy As String

        Private myAutoBooklet As String

        Private myInterSheetTray As String

        Private myPriorityBrankSheetTray As String

        ''' <summary>
        ''' This is the only member that is an object rather than text. So it is the only one Copy
        ''' must duplicate explicitly, and the only one Equals compares through CAmsSelect.Equals
        ''' instead of a string comparison.
        ''' </summary>
        Private myAmsSelect As CAmsSelect

        Private myForceTraySelect As String

        Private myReversePaper As String

        Private myPlatenCopyDirection As String

        Private myValidDigitShiftValue As String

        Private myThreeFoldingSide As String


        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                Me.myAutoSort = value
            End Set
        End Property
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal value As String)
                Me.myMagnification = value
            End Set
        End Property
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                Me.myA6WithPaostCard = value
            End Set
        End Property
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                Me.mySmallSizeCopy = value
            End Set
        End Property
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                Me.myAutoBooklet = value
            End Set
        End Property
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                Me.myInterSheetTray = value
            End Set
        End Property
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                Me.myPriorityBrankSheetTray = value
            End Set
        End Property
        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                Me.myAmsSelect = value
            End Set
        End Property
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                Me.myForceTraySelect = value
            End Set
        End Property
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                Me.myReversePaper = value
            End Set
        End Property
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                Me.myPlatenCopyDirection = value
            End Set
        End Property
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                Me.myValidDigitShiftValue = value
            End Set
        End Property
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                Me.myThreeFoldingSide = value
            End Set
        End Property


#End Region

#Region "Constructor"

        ''' <summary>
        ''' Every text member starts as an empty string and AmsSelect as a new CAmsSelect, whose
        ''' Platen and Adf also default to empty strings. Two freshly built instances therefore
        ''' compare equal.
        ''' </summary>
        Public Sub New()
            myAutoSort = ""
            myMagnification = ""
            myA6WithPaostCard = ""
            mySmallSizeCopy = ""
            myAutoBooklet = ""
            myInterSheetTray = ""
            myPriorityBrankSheetTray = ""
            myAmsSelect = New CAmsSelect
            myForceTraySelect = ""
            myReversePaper = ""
            myPlatenCopyDirection = ""
            myValidDigitShiftValue = ""
            myThreeFoldingSide = ""
        End Sub


#End Region

        ''' <summary>
        ''' Builds the duplicate through the public setters. Text values can be shared because .NET
        ''' strings are immutable, so changing a text property on either object does not affect the
        ''' other.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim objICopySetting As New CCopySetting
            With objICopySetting
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' AmsSelect is duplicated with its own Copy rather than assigned. If it were
                ' assigned, both settings would share one CAmsSelect, and a change to its Platen
                ' or Adf through one would show up in the other.
                .AmsSelect = Me.AmsSelect.Copy()
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            Return objICopySetting

        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive, so "On" and "on"
        ''' differ. The first unequal member returns False without checking the rest. objInfo must
        ''' not be Nothing, because the With block reads its properties directly. Me's members must
        ''' not be Nothing either, because each comparison calls Equals on them. Overloads adds this
        ''' typed version beside Object.Equals(Object), which collections and Object.Equals(a, b)
        ''' still call instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

            With objInfo
                If Me.AutoSort.Equals(.AutoSort) = False Then Return False
                If Me.Magnification.Equals(.Magnification) = False Then Return False
                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False
                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                ' Delegates to CAmsSelect.Equals, which compares Platen and then Adf with the same
                ' ordinal text comparison.
                If Me.AmsSelect.Equals(.AmsSelect) = False Then Return False
                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
            End With

            Return True

        End Function

    End Class
End Namespace
