Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Copy Related Settings of Paper Setting Page.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CCopySetting

#Region " Member Variable "

        ''' <summary>
        ''' Auto Sort
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoSort As String

        ''' <summary>
        ''' Magnification
        ''' </summary>
        ''' <remarks></remarks>
        Private myMagnification As String

        ''' <summary>
        ''' A6 with Post Card
        ''' </summary>
        ''' <remarks></remarks>
        Private myA6WithPaostCard As String

        ''' <summary>
        ''' Small Size Copy
        ''' </summary>
        ''' <remarks></remarks>
        Private mySmallSizeCopy As String

        ''' <summary>
        ''' Auto Booklet
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoBooklet As String

        ''' <summary>
        ''' Inter Sheet Tray
        ''' </summary>
        ''' <remarks></remarks>
        Private myInterSheetTray As String

        ''' <summary>
        ''' Priority Blank Sheet Tray
        ''' </summary>
        ''' <remarks></remarks>
        Private myPriorityBrankSheetTray As String

        ''' <summary>
        ''' AMS Select
        ''' </summary>
        ''' <remarks></remarks>
        Private myAmsSelect As CAmsSelect

        ''' <summary>
        ''' Force Tray Select
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceTraySelect As String

        ''' <summary>
        ''' Reverse Paper
        ''' </summary>
        ''' <remarks></remarks>
        Private myReversePaper As String

        ''' <summary>
        ''' platen Copy
        ''' </summary>
        ''' <remarks></remarks>
        Private myPlatenCopyDirection As String

        ''' <summary>
        ''' Valid Digit Shift Value
        ''' </summary>
        ''' <remarks></remarks>
        Private myValidDigitShiftValue As String

        ''' <summary>
        ''' Three Folding
        ''' </summary>
        ''' <remarks></remarks>
        Private myThreeFoldingSide As String

#End Region

#Region " Property "

        ''' <summary>
        ''' AutoSort Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoSort() As String
            Get
                Return Me.myAutoSort
            End Get
            Set(ByVal Value As String)
                Me.myAutoSort = Value
            End Set
        End Property

        ''' <summary>
        ''' Magnification Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Magnification() As String
            Get
                Return Me.myMagnification
            End Get
            Set(ByVal Value As String)
                ' Stored as given. No setter in this class checks format or range, so any text,
                ' including empty, is kept.
                Me.myMagnification = Value
            End Set
        End Property

        ''' <summary>
        ''' A6 with paostCard Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property A6WithPaostCard() As String
            Get
                Return Me.myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                Me.myA6WithPaostCard = Value
            End Set
        End Property

        ''' <summary>
        ''' SmallSizeCopy Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmallSizeCopy() As String
            Get
                Return Me.mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                Me.mySmallSizeCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' AutoBooklet Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoBooklet() As String
            Get
                Return Me.myAutoBooklet
            End Get
            Set(ByVal Value As String)
                Me.myAutoBooklet = Value
            End Set
        End Property

        ''' <summary>
        ''' InterSheetTray Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InterSheetTray() As String
            Get
                Return Me.myInterSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myInterSheetTray = Value
            End Set
        End Property

        ''' <summary>
        ''' PriorityBrankSheetTray Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return Me.myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myPriorityBrankSheetTray = Value
            End Set
        End Property

        ''' <summary>
        ''' AmsSelect Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AmsSelect() As CAmsSelect
            Get
                Return Me.myAmsSelect
            End Get
            Set(ByVal Value As CAmsSelect)
                Me.myAmsSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' ForceTraySelect Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceTraySelect() As String
            Get
                Return Me.myForceTraySelect
            End Get
            Set(ByVal Value As String)
                Me.myForceTraySelect = Value
            End Set
        End Property

        ''' <summary>
        ''' ReversePaper Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReversePaper() As String
            Get
                Return Me.myReversePaper
            End Get
            Set(ByVal Value As String)
                Me.myReversePaper = Value
            End Set
        End Property

        ''' <summary>
        ''' PlatenCopyDirection Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PlatenCopyDirection() As String
            Get
                Return Me.myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                Me.myPlatenCopyDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' ValidDigitShiftValue Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidDigitShiftValue() As String
            Get
                Return Me.myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                Me.myValidDigitShiftValue = Value
            End Set
        End Property

        ''' <summary>
        ''' ThreeFoldingSide Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ThreeFoldingSide() As String
            Get
                Return Me.myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                Me.myThreeFoldingSide = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' initialize value
            AutoSort = ""
            ' Initialised through the properties. Every string starts empty and AmsSelect is
            ' created, so Equals can call String.Equals on each field without a Nothing check.
            ' Assigning Nothing through a setter makes Equals throw for that field.
            Magnification = ""
            A6WithPaostCard = ""

            SmallSizeCopy = ""
            AutoBooklet = ""
            InterSheetTray = ""
            PriorityBrankSheetTray = ""
            ' AmsSelect is the only object field; every other setting is a plain string.
            AmsSelect = New CAmsSelect
            ForceTraySelect = ""
            ReversePaper = ""
            PlatenCopyDirection = ""
            ValidDigitShiftValue = ""
            ThreeFoldingSide = ""

        End Sub

#End Region

#Region " Copy Method "

        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Return CCopySetting object.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopySetting
            ' The new instance's constructor defaults are overwritten below.
            Dim myObj As New CCopySetting
            With myObj
                ' Twelve strings are assigned directly, which is enough because strings are
                ' immutable. Only AmsSelect goes through its own Copy.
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

            Return myObj
        End Function
#End Region

#Region " Equals Method "

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Check object.</param>
        ''' <returns>Return True if equal, and return False if not equal.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing, since every check reads its members. This overload is
            ' chosen only for arguments typed CCopySetting. Through an Object reference, the
            ' inherited reference comparison is used.
            Dim myObj As CCopySetting

            ' initialize value.
            myObj = objInfo

            ' compare all property from parameter object with current object. 
            With myObj
                ' All thirteen fields are checked in declaration order, and the first difference
                ' returns False. Strings compare ordinally and case-sensitively, so "On" and "on"
                ' differ, and "" differs from Nothing.
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
                ' A field added to the class needs a line here and one in Copy. A field left out
                ' here is ignored when comparing.
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False
            End With

            myObj = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
