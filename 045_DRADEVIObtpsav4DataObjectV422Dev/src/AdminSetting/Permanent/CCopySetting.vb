' Holds the copy-function settings: twelve string options plus one nested AMS selection object.
' The strings start as "" and the nested object is created up front, so a fresh instance can be
' copied and compared straight away. Copy assigns the strings directly and duplicates AmsSelect
' through its own Copy. Equals checks all thirteen members in declaration order and stops at the
' first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent

Namespace AdminSetting.Permanent
    Public Class CCopySetting
        ''' <summary>
        ''' This and every other string field start as "" rather than Nothing. Equals calls Equals
        ''' on the Me-side value and would throw on a Nothing there.
        ''' </summary>
        Private myAutoSort As String = ""
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = "" 'とりあえず追加：２０１７年４月２不明
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' Referred to through the Parameter namespace, which this file does not import. It is
        ''' created on construction and dereferenced by Copy and Equals without a Nothing check.
        ''' </summary>
        Private myAmsSelect As New Parameter.CAmsSelect
        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        Private myValidDigitShiftValue As String = ""
        Private myThreeFoldingSide As String = ""

        Public Property AutoSort() As String
            Get
                Return (Me.myAutoSort)
            End Get
            Set(ByVal value As String)
                myAutoSort = value
            End Set
        End Property
        Public Property Magnification() As String
            Get
                Return (Me.myMagnification)
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property
        Public Property A6WithPaostCard() As String
            Get
                Return (Me.myA6WithPaostCard)
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property
        Public Property SmallSizeCopy() As String
            Get
                Return (Me.mySmallSizeCopy)
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property
        Public Property AutoBooklet() As String
            Get
                Return (Me.myAutoBooklet)
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property
        Public Property InterSheetTray() As String
            Get
                Return (Me.myInterSheetTray)
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property
        Public Property PriorityBrankSheetTray() As String
            Get
                Return (Me.myPriorityBrankSheetTray)
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference it is given, so a caller that assigns an object shares
        ''' it with this instance until Copy is used.
        ''' </summary>
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return (Me.myAmsSelect)
            End Get
            Set(ByVal value As Parameter.CAmsSelect)
                myAmsSelect = value
            End Set
        End Property
        Public Property ForceTraySelect() As String
            Get
                Return (Me.myForceTraySelect)
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property

        Public Property ReversePaper() As String
            Get
                Return (Me.myReversePaper)
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property

        Public Property PlatenCopyDirection() As String
            Get
                Return (Me.myPlatenCopyDirection)
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property

        Public Property ValidDigitShiftValue() As String
            Get
                Return (Me.myValidDigitShiftValue)
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        Public Property ThreeFoldingSide() As String
            Get
                Return (Me.myThreeFoldingSide)
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CCopySetting
            Dim objNewInfo As New CCopySetting
            With objNewInfo
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard 'とりあえず追加：２０１７年４月２不明
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' The only member copied through its own Copy. All the others are strings assigned
                ' directly.
                .AmsSelect = Me.AmsSelect.Copy()
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            Return (objNewInfo)
        End Function

        ''' <summary>
        ''' Being an Overloads, this leaves Object.Equals(Object) comparing references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing. A Nothing string on this side throws, while one on
            ' objInfo's side gives False.
            With objInfo
                ' Ordinal, case-sensitive comparison, so "Auto" and "auto" count as different
                ' values.
                If (Not Me.AutoSort.Equals(.AutoSort)) Then Return False
                If (Not Me.Magnification.Equals(.Magnification)) Then Return (False)
                If (Not Me.A6WithPaostCard.Equals(.A6WithPaostCard)) Then Return (False) 'とりあえず追加：２０１７年４月２不明
                If (Not Me.SmallSizeCopy.Equals(.SmallSizeCopy)) Then Return (False)
                If (Not Me.AutoBooklet.Equals(.AutoBooklet)) Then Return (False)
                If (Not Me.InterSheetTray.Equals(.InterSheetTray)) Then Return (False)
                If (Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray)) Then Return (False)
                ' Comparison of the nested object is left to CAmsSelect's Equals, and Me.AmsSelect
                ' must be non-Nothing.
                If (Not Me.AmsSelect.Equals(.AmsSelect)) Then Return (False)
                If (Not Me.ForceTraySelect.Equals(.ForceTraySelect)) Then Return (False)
                If (Not Me.ReversePaper.Equals(.ReversePaper)) Then Return (False)
                If (Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection)) Then Return (False)
                If (Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue)) Then Return (False)
                If (Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide)) Then Return (False)
            End With

            ' Reached only when all thirteen members matched.
            Return (True)
        End Function

    End Class
End Namespace
