' Holds the permanent copy-function settings: twelve string settings and one nested AmsSelect
' object, stored in private fields behind pass-through properties. Copy creates a new instance and
' transfers each member, sending AmsSelect through its own Copy. Equals walks the same thirteen
' members in declaration order and stops at the first difference. Strings are compared as exact
' text, so neither method interprets the values or checks them against the kinds named in the
' field comments.
Namespace AdminSetting.Permanent

    Public Class CCopySetting
#Region "  >>> Field  "

        ''' <summary>
        ''' Every string setting starts as an empty string rather than Nothing. Equals calls
        ''' String.Equals on this instance's values, and that call would throw for Nothing. Two new
        ''' instances therefore compare equal.
        ''' </summary>
        Private myAutoSort As String = ""    ' Common:OnOff
        Private myMagnification As String = ""    ' Common:Tray
        Private myA6WithPaostCard As String = ""    ' Common:Tray
        Private mySmallSizeCopy As String = ""    ' Common:Tray
        Private myAutoBooklet As String = ""    ' Common:Tray
        Private myInterSheetTray As String = ""    ' Common:Tray
        Private myPriorityBrankSheetTray As String = ""    ' Common:Tray
        ''' <summary>
        ''' The only object-typed member, created at construction so that Copy and Equals can
        ''' dereference it immediately. Replacing it with Nothing through the property breaks both
        ''' methods.
        ''' </summary>
        Private myAmsSelect As New Parameter.CAmsSelect
        Private myForceTraySelect As String = ""    ' Common:Tray
        Private myReversePaper As String = ""    ' Common:NewOldPaper
        Private myPlatenCopyDirection As String = ""    ' Common:FeedDirection
        Private myValidDigitShiftValue As String = ""    ' Common:ValidDigitShiftValue
        Private myThreeFoldingSide As String = ""    ' Common:ThreeFoldingSide

#End Region

#Region "  >>> Propaty  "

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

        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return Me.myAmsSelect
            End Get
            Set(ByVal Value As Parameter.CAmsSelect)
                Me.myAmsSelect = Value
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

#End Region

#Region "  >>> Method  "

        Public Function Copy() As CCopySetting
            ' The clone begins with the empty-string defaults and a fresh AmsSelect, and every
            ' member is then overwritten. A field left out of this block would silently keep its
            ' default in the copy.
            Dim packClone As New CCopySetting

            With packClone
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' AmsSelect is replaced by its own Copy so the clone does not hold this instance's
                ' object. The surrounding strings are assigned directly because they are
                ' immutable.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            Return packClone

        End Function

        ''' <summary>
        ''' Checks the thirteen members in declaration order and returns False at the first
        ''' mismatch. objInfo must not be Nothing, and each string on this side must be non-Nothing,
        ''' because Equals is called on it. AmsSelect equality is whatever CAmsSelect.Equals
        ''' decides.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            Dim CommoninfoDest As CCopySetting = objInfo

            ' The comparison is ordinal and case-sensitive. "On" here against "ON" there returns
            ' False, even if both mean the same setting.
            If Me.AutoSort.Equals(CommoninfoDest.AutoSort) = False Then Return False
            If Me.Magnification.Equals(CommoninfoDest.Magnification) = False Then Return False
            If Me.A6WithPaostCard.Equals(CommoninfoDest.A6WithPaostCard) = False Then Return False
            If Me.SmallSizeCopy.Equals(CommoninfoDest.SmallSizeCopy) = False Then Return False
            If Me.AutoBooklet.Equals(CommoninfoDest.AutoBooklet) = False Then Return False
            If Me.InterSheetTray.Equals(CommoninfoDest.InterSheetTray) = False Then Return False
            If Me.PriorityBrankSheetTray.Equals(CommoninfoDest.PriorityBrankSheetTray) = False Then Return False
            If Me.AmsSelect.Equals(CommoninfoDest.AmsSelect) = False Then Return False
            If Me.ForceTraySelect.Equals(CommoninfoDest.ForceTraySelect) = False Then Return False
            If Me.ReversePaper.Equals(CommoninfoDest.ReversePaper) = False Then Return False
            If Me.PlatenCopyDirection.Equals(CommoninfoDest.PlatenCopyDirection) = False Then Return False
            ' The value is compared as text, not as a number, so "5" and "05" are unequal here.
            If Me.ValidDigitShiftValue.Equals(CommoninfoDest.ValidDigitShiftValue) = False Then Return False
            If Me.ThreeFoldingSide.Equals(CommoninfoDest.ThreeFoldingSide) = False Then Return False

            Return True

        End Function

#End Region

    End Class
End Namespace
