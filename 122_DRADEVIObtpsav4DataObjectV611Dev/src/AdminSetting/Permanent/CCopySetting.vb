' Holds administrator copy settings as twelve string values and one nested AMS selection object,
' exposed as plain get/set properties with no validation. Copy creates a fresh instance and
' transfers each member, calling AmsSelect.Copy for the nested object. Equals compares the same
' thirteen members in a fixed order and stops at the first difference. Equals needs every member
' of this instance to be non-Nothing, and Copy needs AmsSelect to be non-Nothing; the field
' initializers provide this until a setter assigns Nothing. A new member must be added to both
' methods, or copies will lose it and comparisons will ignore it.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' No constructor is declared, so VB supplies an implicit parameterless one and all defaults
    ''' come from the field initializers.
    ''' </summary>
    Public Class CCopySetting
        ''' <summary>
        ''' Every string setting starts as an empty string, never Nothing, so Equals can call
        ''' String.Equals on it directly.
        ''' </summary>
        Private myAutoSort As String = ""               '自動ｿｰﾄ設定 AUTO SORT
        Private myMagnification As String = ""          '倍率設定 MAGNIFICATION
        Private myA6WithPaostCard As String = ""        '自動ｿｰﾄ設定 A6 WITH POSTCARD
        Private mySmallSizeCopy As String = ""          '自動ｿｰﾄ設定 SMALL SIZE COPY
        Private myAutoBooklet As String = ""            '自動ｿｰﾄ設定 AUTO BOOKLET
        Private myInterSheetTray As String = ""         '自動ｿｰﾄ設定 INTERSHEET TRAY
        Private myPriorityBrankSheetTray As String = "" '自動ｿｰﾄ設定 PRIORITY BLANK SHEET TRAY
        ''' <summary>
        ''' The only nested object, created eagerly so Copy and Equals can call into it without
        ''' checking for Nothing.
        ''' </summary>
        Private myAmsSelect As New Parameter.CAmsSelect 'AMS設定
        Private myForceTraySelect As String = ""        'RAR コピーの給紙設定：AMS 優先トレイ強制設定
        Private myReversePaper As String = ""           'ｺﾋﾟｰ倍率-ペーパー設定　逆向き給紙設定
        Private myPlatenCopyDirection As String = ""    '用紙トレイ使用設定　プラテンコピーの原稿方向
        Private myValidDigitShiftValue As String = ""   'ｼﾌﾄ有効桁数設定
        Private myThreeFoldingSide As String = ""       '3つ折り設定 三つ折りする面

        Public Property AutoSort() As String
            Get
                Return Me.myAutoSort
            End Get
            Set(ByVal Value As String)
                Me.myAutoSort = Value
            End Set
        End Property
        Public Property Magnification() As String
            Get
                Return Me.myMagnification
            End Get
            Set(ByVal Value As String)
                Me.myMagnification = Value
            End Set
        End Property
        Public Property A6WithPaostCard() As String
            Get
                Return Me.myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                Me.myA6WithPaostCard = Value
            End Set
        End Property
        Public Property SmallSizeCopy() As String
            Get
                Return Me.mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                Me.mySmallSizeCopy = Value
            End Set
        End Property
        Public Property AutoBooklet() As String
            Get
                Return Me.myAutoBooklet
            End Get
            Set(ByVal Value As String)
                Me.myAutoBooklet = Value
            End Set
        End Property
        Public Property InterSheetTray() As String
            Get
                Return Me.myInterSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myInterSheetTray = Value
            End Set
        End Property
        Public Property PriorityBrankSheetTray() As String
            Get
                Return Me.myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                Me.myPriorityBrankSheetTray = Value
            End Set
        End Property
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return Me.myAmsSelect
            End Get
            Set(ByVal Value As Parameter.CAmsSelect)
                Me.myAmsSelect = Value
            End Set
        End Property
        Public Property ForceTraySelect() As String
            Get
                Return Me.myForceTraySelect
            End Get
            Set(ByVal Value As String)
                Me.myForceTraySelect = Value
            End Set
        End Property
        Public Property ReversePaper() As String
            Get
                Return Me.myReversePaper
            End Get
            Set(ByVal Value As String)
                Me.myReversePaper = Value
            End Set
        End Property
        Public Property PlatenCopyDirection() As String
            Get
                Return Me.myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                Me.myPlatenCopyDirection = Value
            End Set
        End Property
        Public Property ValidDigitShiftValue() As String
            Get
                Return Me.myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                Me.myValidDigitShiftValue = Value
            End Set
        End Property
        Public Property ThreeFoldingSide() As String
            Get
                Return Me.myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                Me.myThreeFoldingSide = Value
            End Set
        End Property

        '機能：コピーする
        '引数：なし
        '戻値：コピー結果
        Public Function Copy() As CCopySetting
            ' The new instance is filled through the public setters.
            Dim tmp As New CCopySetting

            With tmp
                .AutoSort = Me.AutoSort

                .Magnification = Me.Magnification

                .A6WithPaostCard = Me.A6WithPaostCard

                .SmallSizeCopy = Me.SmallSizeCopy

                .AutoBooklet = Me.AutoBooklet

                .InterSheetTray = Me.InterSheetTray

                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray

                ' AmsSelect is duplicated through its own Copy (VB allows the call without
                ' parentheses) instead of sharing the reference. Every other member is an
                ' immutable string and is assigned directly.
                .AmsSelect = Me.AmsSelect.Copy

                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide

            End With

            ' Setting the function name returns tmp; clearing tmp afterwards has no effect on the
            ' returned object.
            Copy = tmp
            tmp = Nothing

        End Function

        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

            ' objInfo must not be Nothing, because reading its members would raise
            ' NullReferenceException. A call through an Object-typed reference reaches
            ' Object.Equals instead of this typed overload and compares references only.
            With objInfo

                ' String comparisons are ordinal and case-sensitive, so on and On count as
                ' different.
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False

                ' The nested object is compared through its own Equals.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False

                ' Comparing with = False is the same test as the Not form used above.
                If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If Me.ReversePaper.Equals(.ReversePaper) = False Then Return False
                If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False

            End With

            ' Reached only when all thirteen members matched; assigning to the function name sets
            ' the result.
            Equals = True

        End Function

    End Class
End Namespace
