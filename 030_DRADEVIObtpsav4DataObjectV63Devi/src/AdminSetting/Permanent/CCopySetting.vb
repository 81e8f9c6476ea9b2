' Holds copy-function settings as strings, each starting empty, plus one nested CAmsSelect. Copy
' builds a new instance, assigns each property and calls CAmsSelect.Copy so the duplicate shares
' no nested object. Equals checks all thirteen properties in the same order as Copy and returns
' False at the first difference. Both methods list every property, so a new property must be added
' to each. Otherwise copies get its default value and Equals ignores it.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CCopySetting

Public Sub New()

End Sub

  ''' <summary>
  ''' The empty string is the unset state for every string setting here. Equals treats "" and
  ''' Nothing as different, and it throws if this instance holds Nothing.
  ''' </summary>
  Private myAutoSort As String = ""
  Public Property AutoSort() As String
    Get
      Return Me.myAutoSort
    End Get
    Set(ByVal Value As String)
      Me.myAutoSort = Value
    End Set
  End Property

  Private myMagnification As String = ""
  Public Property Magnification() As String
    Get
      Return Me.myMagnification
    End Get
    Set(ByVal Value As String)
      Me.myMagnification = Value
    End Set
  End Property

  Private myA6WithPaostCard As String = ""
  Public Property A6WithPaostCard() As String
    Get
      Return Me.myA6WithPaostCard
    End Get
    Set(ByVal Value As String)
      Me.myA6WithPaostCard = Value
    End Set
  End Property

  Private mySmallSizeCopy As String = ""
  Public Property SmallSizeCopy() As String
    Get
      Return Me.mySmallSizeCopy
    End Get
    Set(ByVal Value As String)
      Me.mySmallSizeCopy = Value
    End Set
  End Property

  Private myAutoBooklet As String = ""
  Public Property AutoBooklet() As String
    Get
      Return Me.myAutoBooklet
    End Get
    Set(ByVal Value As String)
      Me.myAutoBooklet = Value
    End Set
  End Property

  Private myInterSheetTray As String = ""
  Public Property InterSheetTray() As String
    Get
      Return Me.myInterSheetTray
    End Get
    Set(ByVal Value As String)
      Me.myInterSheetTray = Value
    End Set
  End Property

  Private myPriorityBrankSheetTray As String = ""
  Public Property PriorityBrankSheetTray() As String
    Get
      Return Me.myPriorityBrankSheetTray
    End Get
    Set(ByVal Value As String)
      Me.myPriorityBrankSheetTray = Value
    End Set
  End Property

  ''' <summary>
  ''' Created up front so that Copy and Equals can call into it without a Nothing check; assigning
  ''' Nothing through the property makes both throw.
  ''' </summary>
  Private myAmsSelect As New CAmsSelect
  Public Property AmsSelect() As CAmsSelect
    Get
      Return Me.myAmsSelect
    End Get
    Set(ByVal Value As CAmsSelect)
      Me.myAmsSelect = Value
    End Set
  End Property

  Private myForceTraySelect As String = ""
  Public Property ForceTraySelect() As String
    Get
      Return Me.myForceTraySelect
    End Get
    Set(ByVal Value As String)
      Me.myForceTraySelect = Value
    End Set
  End Property

  Private myReversePaper As String = ""
  Public Property ReversePaper() As String
    Get
      Return Me.myReversePaper
    End Get
    Set(ByVal Value As String)
      Me.myReversePaper = Value
    End Set
  End Property

  Private myPlatenCopyDirection As String = ""
  Public Property PlatenCopyDirection() As String
    Get
      Return Me.myPlatenCopyDirection
    End Get
    Set(ByVal Value As String)
      Me.myPlatenCopyDirection = Value
    End Set
  End Property
  ''' <summary>
  ''' Kept as text like the others; the class does no parsing or range check, so any string is
  ''' stored as given.
  ''' </summary>
  Private myValidDigitShiftValue As String = ""
  Public Property ValidDigitShiftValue() As String
    Get
      Return Me.myValidDigitShiftValue
    End Get
    Set(ByVal Value As String)
      Me.myValidDigitShiftValue = Value
    End Set
  End Property
  Private myThreeFoldingSide As String = ""

  Public Property ThreeFoldingSide() As String
    Get
      Return Me.myThreeFoldingSide
    End Get
    Set(ByVal Value As String)
      Me.myThreeFoldingSide = Value
    End Set
  End Property
  ''' <summary>
  ''' Direct assignment is enough for the strings because .NET strings are immutable; only AmsSelect
  ''' needs its own Copy.
  ''' </summary>
  Public Function Copy() As CCopySetting
    Dim copyobj As New CCopySetting

    With copyobj
      .AutoSort = Me.AutoSort
      .Magnification = Me.Magnification
      .A6WithPaostCard = Me.A6WithPaostCard
      .SmallSizeCopy = Me.SmallSizeCopy
      .AutoBooklet = Me.AutoBooklet
      .InterSheetTray = Me.InterSheetTray
      .PriorityBrankSheetTray = Me.PriorityBrankSheetTray

      .AmsSelect = Me.AmsSelect.Copy()

      .ForceTraySelect = Me.ForceTraySelect
      .ReversePaper = Me.ReversePaper
      .PlatenCopyDirection = Me.PlatenCopyDirection
      .ValidDigitShiftValue = Me.ValidDigitShiftValue
      .ThreeFoldingSide = Me.ThreeFoldingSide
    End With

    Return copyobj

  End Function

  ''' <summary>
  ''' objInfo must not be Nothing. The string comparisons are ordinal and case-sensitive, so "On"
  ''' and "on" count as different.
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

      If Not (Me.AmsSelect.Equals(.AmsSelect)) Then Return False

      If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
      If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
      If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
      If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
      If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False
    End With

    Return True

  End Function

End Class
End Namespace
