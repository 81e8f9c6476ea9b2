' Holds the copy-function administrator settings as a set of string values plus one nested
' CAmsSelect object, each behind a plain property. Every string field starts as an empty string
' rather than Nothing, so the String.Equals calls in Equals can run on a freshly built instance
' without a null check on this side. Copy builds a new instance and transfers every property,
' using CAmsSelect's own Copy for the nested object. Equals walks the same list in the same order
' and stops at the first mismatch. A property added here must also be added to both Copy and
' Equals, or copies and comparisons will ignore it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCopySetting

#Region "Fields"
        ''' <summary>
        ''' Each string field starts as an empty string, not Nothing. Equals calls String.Equals on
        ''' these values of this instance, so a property set to Nothing here would raise a
        ''' NullReferenceException there.
        ''' </summary>
        Private myAutoSort As String = ""
        Private myMagnification As String = ""
        Private myA6WithPaostCard As String = ""
        Private mySmallSizeCopy As String = ""
        Private myAutoBooklet As String = ""
        Private myInterSheetTray As String = ""
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' Created eagerly so AmsSelect is not Nothing on a new instance; Copy and Equals both call
        ''' members on it without a check.
        ''' </summary>
        Private myAmsSelect As New CAmsSelect
        Private myForceTraySelect As String = ""
        Private myReversePaper As String = ""
        Private myPlatenCopyDirection As String = ""
        Private myValidDigitShiftValue As String = ""
        Private myThreeFoldingSide As String = ""
#End Region

#Region "Properties"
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

        'v2.0 Add Start-------------------------------------------------------------------
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property
        'v2.0 Add End-------------------------------------------------------------------

        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference as given. Assigning Nothing would make the later
        ''' AmsSelect.Copy and AmsSelect.Equals calls raise a NullReferenceException.
        ''' </summary>
        Public Property AmsSelect() As CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As CAmsSelect)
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

        'v8.0 Add Start---------------------------------------------------------------------------------------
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
        'v8.0 Add End-----------------------------------------------------------------------------------------

        'v17.0 Add Start----------------------------------------------------------------------------
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(value As String)
                myThreeFoldingSide = value
            End Set
        End Property
        'v17.0 Add End------------------------------------------------------------------------------

#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>Object</returns>
        '''<history>
        ''' 2008/12/01  Add Start v2.0
        ''' 2008/12/01  Add Start v8.0 Platen Copy Direction
        ''' 2008/12/01  Add End
        ''' 2015/12/04  #167
        ''' </history>
        Public Function Copy() As CCopySetting
            ' Starts from a fresh instance, so any property not assigned below would keep its
            ' empty-string default rather than this object's value.
            Dim cTarget As New CCopySetting
            With cTarget
                ' Strings are immutable, so assigning the reference is enough to give the copy
                ' values that later edits here cannot change.
                .AutoSort = AutoSort
                .Magnification = Magnification
                .A6WithPaostCard = A6WithPaostCard
                .SmallSizeCopy = SmallSizeCopy
                .AutoBooklet = AutoBooklet
                'v2.0 Add Start-------------------------------------------------------------------
                .InterSheetTray = InterSheetTray
                'v2.0 Add End-------------------------------------------------------------------
                .PriorityBrankSheetTray = PriorityBrankSheetTray
                ' The nested object is duplicated through its own Copy rather than sharing the
                ' reference, so edits to the copy's AmsSelect do not reach this instance.
                .AmsSelect = AmsSelect.Copy
                .ForceTraySelect = ForceTraySelect
                .ReversePaper = ReversePaper
                'v8.0 Add Start---------------------------------------------------------------------------------------
                .PlatenCopyDirection = PlatenCopyDirection
                .ValidDigitShiftValue = ValidDigitShiftValue
                'v8.0 Add End-------------------------------------------------------------------
                'v17.0 Add Start---------------------------------------------------------------------------------------
                .ThreeFoldingSide = ThreeFoldingSide
                'v17.0 Add End-------------------------------------------------------------------
            End With
            Return cTarget
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 内部の値が異なっている場合はNot Equal
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True/False</returns>
        '''<history>
        ''' 2008/12/01  Mod Start v8.0 Platen Copy Direction
        ''' 2008/12/01   Mod End
        ''' 2015/12/04  #167
        ''' </history>
        Public Overloads Function Equals(objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing; the first comparison reads cCopy.AutoSort and would
            ' raise a NullReferenceException.
            Dim cCopy As CCopySetting = objInfo

            ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as different.
            ' The first mismatching field returns False, and later fields are not examined.
            If Not AutoSort.Equals(cCopy.AutoSort) Then Return False
            If Not Magnification.Equals(cCopy.Magnification) Then Return False
            If Not A6WithPaostCard.Equals(cCopy.A6WithPaostCard) Then Return False
            If Not SmallSizeCopy.Equals(cCopy.SmallSizeCopy) Then Return False
            If Not AutoBooklet.Equals(cCopy.AutoBooklet) Then Return False
            'v2.0 Add Start-------------------------------------------------------------------
            If Not InterSheetTray.Equals(cCopy.InterSheetTray) Then Return False
            'v2.0 Add End-------------------------------------------------------------------
            If Not PriorityBrankSheetTray.Equals(cCopy.PriorityBrankSheetTray) Then Return False
            ' The nested selection is compared through CAmsSelect's own Equals, not by reference,
            ' so a copy made by Copy can still compare as equal.
            If Not AmsSelect.Equals(cCopy.AmsSelect) Then Return False
            If Not ForceTraySelect.Equals(cCopy.ForceTraySelect) Then Return False
            If Not ReversePaper.Equals(cCopy.ReversePaper) Then Return False
            'v8.0 Add Start---------------------------------------------------------------------------------------
            If Not PlatenCopyDirection.Equals(cCopy.PlatenCopyDirection) Then Return False
            If Not ValidDigitShiftValue.Equals(cCopy.ValidDigitShiftValue) Then Return False
            'v8.0 Add End------------------------------------------------------------------------------------------
            'v17.0 Add Start------------------------------------------------------------------------------------------
            If Not ThreeFoldingSide.Equals(cCopy.ThreeFoldingSide) Then Return False
            'v17.0 Add End------------------------------------------------------------------------------------------

            cCopy = Nothing
            ' Reached only when all thirteen members matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
