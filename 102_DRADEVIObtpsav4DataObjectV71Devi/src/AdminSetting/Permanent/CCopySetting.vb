' Holds the permanent copy-function settings as thirteen values: twelve strings and one nested
' CAmsSelect. Copy builds a new instance value by value, sharing the immutable strings and taking
' AmsSelect from its own Copy, and Equals compares the same thirteen values, returning False at
' the first difference. Any new field needs a matching line in both Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent


    Public Class CCopySetting

        ''' <summary>
        ''' Every string starts empty instead of Nothing, so the instance String.Equals calls in
        ''' Equals work on a freshly created object.
        ''' </summary>
        Private myAutoSort As String = ""
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = ""
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""

        ''' <summary>
        ''' Created with the instance; Copy and Equals call its methods directly, so it must stay
        ''' non-Nothing.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect

        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        Private myValidDigitShiftValue As String = ""       'Auto-Rotation
        Private myThreeFoldingSide As String = ""           '3 Fold setting
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                myAutoSort = value
            End Set
        End Property

        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property

        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property

        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property

        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property

        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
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
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property

        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property

        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property

        'Auto-Rotation
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        '3 Fold setting
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned by reference, which is harmless because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CCopySetting
            Dim rst As New CCopySetting
            rst.AutoSort = Me.AutoSort
            rst.Magnification = Me.Magnification
            rst.A6WithPaostCard = Me.A6WithPaostCard
            rst.SmallSizeCopy = Me.SmallSizeCopy
            rst.AutoBooklet = Me.AutoBooklet
            rst.InterSheetTray = Me.InterSheetTray
            rst.PriorityBrankSheetTray = Me.PriorityBrankSheetTray
            ' The only member not assigned from this instance's reference; it takes whatever
            ' CAmsSelect.Copy returns.
            rst.AmsSelect = Me.AmsSelect.Copy()

            rst.ForceTraySelect = Me.ForceTraySelect
            rst.ReversePaper = Me.ReversePaper
            rst.PlatenCopyDirection = Me.PlatenCopyDirection
            rst.ValidDigitShiftValue = Me.ValidDigitShiftValue 'Auto-Rotation
            rst.ThreeFoldingSide = Me.ThreeFoldingSide         '3 Fold setting
            Return rst
        End Function

        ''' <summary>
        ''' Declared Overloads with a CCopySetting parameter, so it is picked only when the
        ''' argument's static type is CCopySetting; through Object, the inherited Object.Equals runs
        ''' instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing, since the With block reads its properties; string
            ' compares are ordinal and case-sensitive, so On and on differ, and a Nothing on
            ' objInfo's side simply compares unequal.
            With objInfo
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
                ' Whether two nested settings count as equal is decided entirely by
                ' CAmsSelect.Equals.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False 'Auto-Rotation
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False        '3 Fold setting
                Return True
            End With
        End Function

    End Class
End Namespace
