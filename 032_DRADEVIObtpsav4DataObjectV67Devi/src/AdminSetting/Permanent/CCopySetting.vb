' Holds the administrator's copy settings as a flat set of strings plus one nested AmsSelect
' object. Copy and Equals cover every member in declaration order. The constructor sets each
' string to "" and creates the AmsSelect, so a new instance can be copied or compared at once. The
' strings are stored as given, and nothing here checks or interprets their values.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCopySetting


#Region "Properties"
        Public Property AutoSort() As String
        Public Property Magnification() As String
        Public Property A6WithPaostCard() As String
        Public Property SmallSizeCopy() As String
        Public Property AutoBooklet() As String
        Public Property InterSheetTray() As String
        Public Property PriorityBrankSheetTray() As String
        Public Property AmsSelect() As CAmsSelect
        Public Property ForceTraySelect() As String
        Public Property ReversePaper() As String
        Public Property PlatenCopyDirection() As String
        Public Property ValidDigitShiftValue() As String
        Public Property ThreeFoldingSide() As String
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Empty strings rather than Nothing are the defaults because Equals calls .Equals on each
        ''' of this instance's strings, and a Nothing there would throw instead of comparing.
        ''' </summary>
        Public Sub New()
            AutoSort = ""
            Magnification = ""
            A6WithPaostCard = ""
            SmallSizeCopy = ""
            AutoBooklet = ""
            InterSheetTray = ""
            PriorityBrankSheetTray = ""
            AmsSelect = New CAmsSelect
            ForceTraySelect = ""
            ReversePaper = ""
            PlatenCopyDirection = ""
            ValidDigitShiftValue = ""
            ThreeFoldingSide = ""
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CCopySetting
            ' Strings are assigned directly, which is harmless because .NET strings are immutable.
            ' AmsSelect is taken from its own Copy method rather than assigned, so the nested
            ' reference is not handed over as-is.
            Dim cln As New CCopySetting
            With cln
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
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' Compares each member in declaration order and returns False at the first mismatch,
            ' so later members are not examined. Comparison is ordinal and case-sensitive, so "On"
            ' and "on" differ. objInfo and this instance's members must be non-Nothing, while a
            ' Nothing string on objInfo's side just yields False.
            With objInfo
                If Me.AutoSort.Equals(.AutoSort) = False Then Return False
                If Me.Magnification.Equals(.Magnification) = False Then Return False
                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False
                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                If Me.AmsSelect.Equals(.AmsSelect) = False Then Return False
                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
