Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Copy Setting Permanent</summary>
    Public Class CCopySetting
        ''' <summary>Auto Sort</summary>
        Private myAutoSort As String = ""
        ''' <summary>Magnification</summary>
        Private myMagnification As String = ""
        ''' <summary>A6 With Paost Card</summary>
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
        Private myAmsSelect As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAmsSelect
        ''' <summary>Force Tray Select</summary>
        Private myForceTraySelect As String = ""
        ''' <summary>Reverse Paper</summary>
        Private myReversePaper As String = ""
        ''' <summary>Platen Copy Direction</summary>
        Private myPlatenCopyDirection As String = ""
        ''' <summary>Valid Digit Shift Value</summary>
        Private myValidDigitShiftValue As String = ""
        ''' <summary>Three-Folding Side</summary>
        Private myThreeFoldingSide As String = ""

        ''' <summary>
        '''Set/get Auto Sort
        ''' </summary>
        ''' <value>Auto Sort</value>
        ''' <returns>Auto Sort</returns>
        Public Property AutoSort() As String
            Get
                Return Me.myAutoSort
            End Get
            Set(ByVal Value As String)
                ' No format or range check is made here. Any text, including the empty default, is
                ' stored as given.
                Me.myAutoSort = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Magnification
        ''' </summary>
        ''' <value>Magnification</value>
        ''' <returns>Magnification</returns>
        Public Property Magnification() As String
            Get
                Return Me.myMagnification
            End Get
            Set(ByVal Value As String)
                Me.myMagnification = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get A6 With Paost Card
        ''' </summary>
        ''' <value>A6 With Paost Card</value>
        ''' <returns>A6 With Paost Card</returns>
        Public Property A6WithPaostCard() As String
            Get
                Return Me.myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                Me.myA6WithPaostCard = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Small Size Copy
        ''' </summary>
        ''' <value>Small Size Copy</value>
        ''' <returns>Small Size Copy</returns>
        Public Property SmallSizeCopy() As String
            Get
                Return Me.mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                Me.mySmallSizeCopy = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Auto Booklet
        ''' </summary>
        ''' <value>Auto Booklet</value>
        ''' <returns>Auto Booklet</returns>
        Public Property AutoBooklet() As String
            Get
                Return Me.myAutoBooklet
            End Get
            Set(ByVal Value As String)
                Me.myAutoBooklet = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Inter Sheet Tray
        ''' </summary>
        ''' <value>Inter Sheet Tray</value>
        ''' <returns>Inter Sheet Tray</returns>
        Public Property InterSheetTray() As String
            Get
                Return Me.myInterSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myInterSheetTray = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Priority Brank Sheet Tray
        ''' </summary>
        ''' <value>Priority Brank Sheet Tray</value>
        ''' <returns>Priority Brank Sheet Tray</returns>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return Me.myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myPriorityBrankSheetTray = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Ams Select
        ''' </summary>
        ''' <value>Ams Select</value>
        ''' <returns>Ams Select</returns>
        Public Property AmsSelect() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAmsSelect
            Get
                Return Me.myAmsSelect
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CAmsSelect)
                ' Keeps the given reference rather than a copy, so caller and this object share
                ' it. Nothing here later makes Copy and Equals throw.
                Me.myAmsSelect = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Force Tray Select
        ''' </summary>
        ''' <value>Force Tray Select</value>
        ''' <returns>Force Tray Select</returns>
        Public Property ForceTraySelect() As String
            Get
                Return Me.myForceTraySelect
            End Get
            Set(ByVal Value As String)
                Me.myForceTraySelect = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Reverse Paper
        ''' </summary>
        ''' <value>Reverse Paper</value>
        ''' <returns>Reverse Paper</returns>
        Public Property ReversePaper() As String
            Get
                Return Me.myReversePaper
            End Get
            Set(ByVal Value As String)
                Me.myReversePaper = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Platen Copy Direction
        ''' </summary>
        ''' <value>Platen Copy Direction</value>
        ''' <returns>Platen Copy Direction</returns>
        Public Property PlatenCopyDirection() As String
            Get
                Return Me.myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                Me.myPlatenCopyDirection = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Valid Digit Shift Value
        ''' </summary>
        ''' <value>Valid Digit Shift Value</value>
        ''' <returns>Valid Digit Shift Value</returns>
        Public Property ValidDigitShiftValue() As String
            Get
                Return Me.myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                Me.myValidDigitShiftValue = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Three-Folding Side
        ''' </summary>
        ''' <value>Three-Folding Side</value>
        ''' <returns>Three-Folding Side</returns>
        Public Property ThreeFoldingSide() As String
            Get
                Return Me.myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                Me.myThreeFoldingSide = Value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CCopySetting
            ' Twelve of the thirteen fields are strings and are assigned directly. AmsSelect is
            ' the only nested object.
            Dim tmpCCopySetting As New CCopySetting
            With tmpCCopySetting
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' AmsSelect goes through its own Copy because assigning it directly would leave
                ' both instances pointing at one object. An edit through either instance would
                ' then change the other.
                .AmsSelect = Me.AmsSelect.Copy()
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                ' Every field declared above must appear here and in Equals. A field left out
                ' comes back as its default in the copy, and equality never looks at it.
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With
            Return tmpCCopySetting
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing; reading its members inside With would throw. This
            ' overloads rather than overrides Object.Equals, so a call through an Object reference
            ' only compares references.
            With objInfo
                ' The first differing field ends the check with False. String comparison is
                ' ordinal and case-sensitive, and a Nothing value on this side throws.
                If Me.AutoSort.Equals(.AutoSort) = False Then Return False
                ' Values are compared as text, so "100" and "100.0" are different even if both
                ' name the same number.
                If Me.Magnification.Equals(.Magnification) = False Then Return False
                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False
                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                ' Whether two AmsSelect values match is decided entirely by that class's own
                ' Equals.
                If Me.AmsSelect.Equals(.AmsSelect) = False Then Return False
                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
            End With
            ' Reached only when all thirteen fields matched.
            Return True
        End Function
    End Class
End Namespace
