' Holds the copy-function settings: twelve string values and one nested CAmsSelect object, each
' behind a plain get/set property with no validation. Copy builds a new instance field by field,
' and Equals compares the same fields in the same order. A field added to the class therefore has
' to be added to both methods, or clones and comparisons will silently ignore it. Every string
' field starts as an empty string, so a freshly created instance can be copied and compared
' without null checks.
Namespace AdminSetting.Permanent
Public Class CCopySetting
    ''' <summary>
    ''' String fields default to "" rather than Nothing because Equals calls .Equals on each of
    ''' them. A field set to Nothing through its property makes Equals throw a
    ''' NullReferenceException when that field is reached.
    ''' </summary>
    Private myAutoSort As String = ""
    Private myMagnification As String = ""
    Private myA6WithPaostCard As String = ""
    Private mySmallSizeCopy As String = ""
    Private myAutoBooklet As String = ""
    Private myInterSheetTray As String = ""
    Private myPriorityBrankSheetTray As String = ""
    ''' <summary>
    ''' Created with the instance so AmsSelect is not Nothing by default; Copy and Equals both call
    ''' methods on it without a check.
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
    ''' <summary>
    ''' The setter keeps whatever object it is handed, with no copy and no null check.
    ''' </summary>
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
    ''' Strings are assigned directly because .NET strings are immutable. AmsSelect is the only
    ''' field taken through its own Copy method, so how independent that part of the clone is
    ''' depends on CAmsSelect.Copy.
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
            ' AmsSelect must not be Nothing here, or the call to Copy throws.
            .AmsSelect = Me.AmsSelect.Copy
            .ForceTraySelect = Me.ForceTraySelect
            .ReversePaper = Me.ReversePaper
            .PlatenCopyDirection = Me.PlatenCopyDirection
            .ValidDigitShiftValue = Me.ValidDigitShiftValue
            .ThreeFoldingSide = Me.ThreeFoldingSide
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Compares with String.Equals, which is ordinal and case-sensitive, so "On" and "on" differ.
    ''' Returns False at the first mismatch and True only when all thirteen comparisons pass.
    ''' objInfo must not be Nothing, since its properties are read directly. Only callers holding a
    ''' CCopySetting reach this method; code working through Object gets the inherited
    ''' Object.Equals.
    ''' </summary>
    Public Function Equals(objInfo As CCopySetting) As Boolean
        With Me
            If Not .AutoSort.Equals(objInfo.AutoSort) Then
                Return False
            ElseIf Not .Magnification.Equals(objInfo.Magnification) Then
                Return False
            ElseIf Not .A6WithPaostCard.Equals(objInfo.A6WithPaostCard) Then
                Return False
            ElseIf Not .SmallSizeCopy.Equals(objInfo.SmallSizeCopy) Then
                Return False
            ElseIf Not .AutoBooklet.Equals(objInfo.AutoBooklet) Then
                Return False
            ElseIf Not .InterSheetTray.Equals(objInfo.InterSheetTray) Then
                Return False
            ElseIf Not .PriorityBrankSheetTray.Equals(objInfo.PriorityBrankSheetTray) Then
                Return False
            ElseIf Not .AmsSelect.Equals(objInfo.AmsSelect) Then
                Return False
            ElseIf Not .ForceTraySelect.Equals(objInfo.ForceTraySelect) Then
                Return False
            ElseIf Not .ReversePaper.Equals(objInfo.ReversePaper) Then
                Return False
            ElseIf Not .PlatenCopyDirection.Equals(objInfo.PlatenCopyDirection) Then
                Return False
            ElseIf Not .ValidDigitShiftValue.Equals(objInfo.ValidDigitShiftValue) Then
                Return False
            ElseIf Not .ThreeFoldingSide.Equals(objInfo.ThreeFoldingSide) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
