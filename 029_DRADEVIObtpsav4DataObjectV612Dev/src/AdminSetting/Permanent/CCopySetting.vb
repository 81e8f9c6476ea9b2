' Holds the copy-function administrator settings: twelve strings, all starting empty, plus one
' nested AMS selection object. Values pass through the properties unchanged, with no parsing or
' range checking, so numeric-looking entries such as the magnification stay text. Copy and Equals
' cover the same thirteen fields in declaration order and hand the nested object to its own Copy
' and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Carries no XmlType attribute, so an XmlSerializer would use the class name as the XML type
    ''' name.
    ''' </summary>
    Public Class CCopySetting
#Region "メンバ変数"
        ''' <summary>
        ''' オートソート/グループ設定
        ''' </summary>
        Private myAutoSort As String = ""
        ''' <summary>
        ''' Magnification情報
        ''' </summary>
        Private myMagnification As String = ""
        ''' <summary>
        ''' A6 with Postcard  ※japanのみ
        ''' </summary>
        Private myA6WithPaostCard As String = ""
        ''' <summary>
        ''' Small Size Copy  ※japanのみ
        ''' </summary>
        Private mySmallSizeCopy As String = ""
        ''' <summary>
        ''' Auto Booklet選択
        ''' </summary>
        Private myAutoBooklet As String = ""
        ''' <summary>
        ''' インターシート給紙選択
        ''' </summary>
        Private myInterSheetTray As String = ""
        ''' <summary>
        ''' ブランク用紙給紙選択
        ''' </summary>
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>
        ''' AMS選択
        ''' </summary>
        Private myAmsSelect As New CAmsSelect
        ''' <summary>
        ''' Force Tray Select
        ''' </summary>
        Private myForceTraySelect As String = ""
        ''' <summary>
        ''' Reverse Paper ※japanのみ
        ''' </summary>
        Private myReversePaper As String = ""
        ''' <summary>
        ''' プラテンコピー時排出方向
        ''' </summary>
        Private myPlatenCopyDirection As String = ""
        ''' <summary>
        ''' Valid Digit Shift Value
        ''' </summary>
        Private myValidDigitShiftValue As String = ""
        ''' <summary>
        ''' 3Folding the side with three sheets
        ''' </summary>
        Private myThreeFoldingSide As String = ""
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' オートソート/グループ設定
        ''' </summary>
        Public Property AutoSort() As String
            Get
                ' Returns the stored text unchanged; whatever was set, including Nothing, comes
                ' back as is.
                Return myAutoSort
            End Get
            Set(value As String)
                ' No check against a list of allowed values; any text is accepted.
                myAutoSort = value
            End Set
        End Property
        ''' <summary>
        ''' Magnification情報
        ''' </summary>
        Public Property Magnification() As String
            Get
                ' Kept as text, so comparison is textual: "100" and "100.0" are unequal in Equals
                ' even if they stand for the same number.
                Return myMagnification
            End Get
            Set(value As String)
                myMagnification = value
            End Set
        End Property
        ''' <summary>
        ''' A6 with Postcard  ※japanのみ
        ''' </summary>
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(value As String)
                myA6WithPaostCard = value
            End Set
        End Property
        ''' <summary>
        ''' Small Size Copy  ※japanのみ
        ''' </summary>
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(value As String)
                ' Stored the same way as every other string here: no default besides the empty
                ' string and no validation.
                mySmallSizeCopy = value
            End Set
        End Property
        ''' <summary>
        ''' Auto Booklet選択
        ''' </summary>
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(value As String)
                myAutoBooklet = value
            End Set
        End Property
        ''' <summary>
        ''' インターシート給紙選択
        ''' </summary>
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(value As String)
                ' A tray selection held as plain text; nothing here ties it to the tray names used
                ' by other settings.
                myInterSheetTray = value
            End Set
        End Property
        ''' <summary>
        ''' ブランク用紙給紙選択
        ''' </summary>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property
        ''' <summary>
        ''' AMS選択
        ''' </summary>
        Public Property AmsSelect() As CAmsSelect
            Get
                ' Returns the held object itself, not a copy; edits made through it change this
                ' setting.
                Return myAmsSelect
            End Get
            Set(value As CAmsSelect)
                ' Must not be Nothing when Copy or Equals runs, since both call methods on it.
                myAmsSelect = value
            End Set
        End Property
        ''' <summary>
        ''' Force Tray Select
        ''' </summary>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(value As String)
                ' Plain text as well; setting "" restores the constructor default.
                myForceTraySelect = value
            End Set
        End Property
        ''' <summary>
        ''' Reverse Paper ※japanのみ
        ''' </summary>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(value As String)
                myReversePaper = value
            End Set
        End Property
        ''' <summary>
        ''' プラテンコピー時排出方向
        ''' </summary>
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(value As String)
                myPlatenCopyDirection = value
            End Set
        End Property
        ''' <summary>
        ''' Valid Digit Shift Value
        ''' </summary>
        Public Property ValidDigitShiftValue() As String
            Get
                ' Despite the name, stored and compared as text without any check that it is
                ' numeric.
                Return myValidDigitShiftValue
            End Get
            Set(value As String)
                myValidDigitShiftValue = value
            End Set
        End Property
        ''' <summary>
        ''' 3Folding the side with three sheets
        ''' </summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(value As String)
                ' Last of the thirteen members; Copy and Equals both end with it.
                myThreeFoldingSide = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopySetting
            ' The fresh instance's empty strings and new CAmsSelect are all replaced, so the
            ' result depends only on this object's values.
            Dim Obj As New CCopySetting
            With Obj
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' Only member duplicated through a Copy call; the twelve strings are immutable and
                ' can be shared between the two objects.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' Checks fields in declaration order and stops at the first mismatch. objInfo and this
            ' object's members must not be Nothing. Two fresh instances pass all twelve string
            ' checks because both hold empty strings, so their equality rests on CAmsSelect.Equals
            ' alone.
            With objInfo
                ' If this object's AutoSort is Nothing the call throws; if only objInfo's value is
                ' Nothing, the comparison returns False.
                If Me.AutoSort.Equals(.AutoSort) = False Then Return False
                If Me.Magnification.Equals(.Magnification) = False Then Return False
                If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False
                If Me.AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If Me.InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                ' The nested comparison is left entirely to CAmsSelect.Equals, whose rule decides
                ' the result here.
                If Me.AmsSelect.Equals(.AmsSelect) = False Then Return False
                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                ' Ordinal, case-sensitive comparison, like every string check above.
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
            End With
            ' Reached only when all thirteen checks passed.
            Return True
        End Function
#End Region

    End Class
End Namespace
