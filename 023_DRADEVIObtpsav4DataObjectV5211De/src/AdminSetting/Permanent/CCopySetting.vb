' Holds copy-function settings: eleven string settings and one nested CAmsSelect object. Strings
' start as empty text and the nested object as a new instance, so Copy and Equals can run on a new
' object. Copy assigns each string and sends AmsSelect through its own Copy. Equals checks the
' twelve values in declaration order and returns False at the first that differs.
Namespace AdminSetting.Permanent
Public Class CCopySetting
#Region "Properties"
    ''' <summary>
    ''' Each string setting defaults to "" so that Equals, which calls String.Equals on this side,
    ''' does not meet Nothing on a new object. Setting any of them to Nothing breaks that.
    ''' </summary>
    Private myAutoSort As String = ""
    Public Property AutoSort() As String
        Get
            Return myAutoSort
        End Get
        Set(ByVal Value As String)
            myAutoSort = Value
        End Set
    End Property
    Private myMagnification As String = ""
    Public Property Magnification() As String
        Get
            Return myMagnification
        End Get
        Set(ByVal Value As String)
            myMagnification = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept as text with no checking; Copy and Equals treat it like the other strings.
    ''' </summary>
    Private myA6WithPaostCard As String = ""
    Public Property A6WithPaostCard() As String
        Get
            Return myA6WithPaostCard
        End Get
        Set(ByVal Value As String)
            myA6WithPaostCard = Value
        End Set
    End Property
    Private mySmallSizeCopy As String = ""
    Public Property SmallSizeCopy() As String
        Get
            Return mySmallSizeCopy
        End Get
        Set(ByVal Value As String)
            mySmallSizeCopy = Value
        End Set
    End Property
    Private myAutoBooklet As String = ""
    Public Property AutoBooklet() As String
        Get
            Return myAutoBooklet
        End Get
        Set(ByVal Value As String)
            myAutoBooklet = Value
        End Set
    End Property
    Private myInterSheetTray As String = ""
    Public Property InterSheetTray() As String
        Get
            Return myInterSheetTray
        End Get
        Set(ByVal Value As String)
            myInterSheetTray = Value
        End Set
    End Property
    Private myPriorityBrankSheetTray As String = ""
    Public Property PriorityBrankSheetTray() As String
        Get
            Return myPriorityBrankSheetTray
        End Get
        Set(ByVal Value As String)
            myPriorityBrankSheetTray = Value
        End Set
    End Property
    ''' <summary>
    ''' ACS Selection
    ''' </summary>
    Private myAmsSelect As New Parameter.CAmsSelect
    ''' <summary>
    ''' The only nested object in this class. Copy and Equals delegate to Parameter.CAmsSelect for
    ''' it.
    ''' </summary>
    Public Property AmsSelect() As Parameter.CAmsSelect
        Get
            Return myAmsSelect
        End Get
        Set(ByVal Value As Parameter.CAmsSelect)
            myAmsSelect = Value
        End Set
    End Property
    Private myForceTraySelect As String = ""
    Public Property ForceTraySelect() As String
        Get
            Return myForceTraySelect
        End Get
        Set(ByVal Value As String)
            myForceTraySelect = Value
        End Set
    End Property
    Private myReversePaper As String = ""
    Public Property ReversePaper() As String
        Get
            Return myReversePaper
        End Get
        Set(ByVal Value As String)
            myReversePaper = Value
        End Set
    End Property
    Private myPlatenCopyDirection As String = ""
    Public Property PlatenCopyDirection() As String
        Get
            Return myPlatenCopyDirection
        End Get
        Set(ByVal Value As String)
            myPlatenCopyDirection = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as text; nothing here converts it to a number or checks its range.
    ''' </summary>
    Private myValidDigitShiftValue As String = ""
    Public Property ValidDigitShiftValue() As String
        Get
            Return myValidDigitShiftValue
        End Get
        Set(ByVal Value As String)
            myValidDigitShiftValue = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CCopySetting
        Dim objInfo As New CCopySetting()

        ' Strings are assigned directly because .NET strings are immutable. The returned object
        ' shares no mutable state for them.
        With objInfo
            .AutoSort = AutoSort
            .Magnification = Magnification
            .A6WithPaostCard = A6WithPaostCard
            .SmallSizeCopy = SmallSizeCopy
            .AutoBooklet = AutoBooklet
            .InterSheetTray = InterSheetTray
            .PriorityBrankSheetTray = PriorityBrankSheetTray
            ' AmsSelect is the one value copied through its own Copy instead of by reference.
            .AmsSelect = AmsSelect.Copy()
            .ForceTraySelect = ForceTraySelect
            .ReversePaper = ReversePaper
            .PlatenCopyDirection = PlatenCopyDirection
            .ValidDigitShiftValue = ValidDigitShiftValue
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' objInfo must not be Nothing. Comparison is ordinal and case-sensitive for the strings and
    ''' delegated for AmsSelect.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
        With objInfo
            If Not AutoSort.Equals(.AutoSort) Then Return False
            If Not Magnification.Equals(.Magnification) Then Return False
            If Not A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
            If Not SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
            If Not AutoBooklet.Equals(.AutoBooklet) Then Return False
            If Not InterSheetTray.Equals(.InterSheetTray) Then Return False
            If Not PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
            ' The nested settings are compared by CAmsSelect.Equals, placed in the same order as
            ' in Copy.
            If Not AmsSelect.Equals(.AmsSelect) Then Return False
            If Not ForceTraySelect.Equals(.ForceTraySelect) Then Return False
            If Not ReversePaper.Equals(.ReversePaper) Then Return False
            If Not PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
            ' The twelfth and final check; passing it means both objects hold the same values.
            If Not ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
