' Holds copy-function defaults as twelve strings and one nested AMS setting object, each behind a
' plain property. Copy assigns the strings to a new instance and passes AmsSelect through its own
' Copy. Equals compares the same thirteen values in the same order and returns False at the first
' difference. Every string starts empty and AmsSelect is created at construction, so a new
' instance can be copied and compared at once. A new option needs a field, a property, and a line
' in both Copy and Equals; without those lines, copies and comparisons leave it out.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－コピー設定の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCopySetting

#Region " プロパティ(AutoSort) "

        '****************************************************
        'オートソート関連プロパティ定義
        '****************************************************

        ''' <summary>オートソート</summary>
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                ' No validation: any text is stored. Equals calls String.Equals on this object's
                ' value, so it must not be Nothing when Equals runs. Every string option in this
                ' class follows the same rule.
                myAutoSort = Value
            End Set
        End Property

#End Region

#Region " プロパティ(Magnification) "

        '****************************************************
        '倍率関連プロパティ定義
        '****************************************************

        ''' <summary>倍率</summary>
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                ' Kept as text, not a number. Equals therefore compares the text exactly, and two
                ' spellings of the same magnification count as different.
                myMagnification = Value
            End Set
        End Property

#End Region

#Region " プロパティ(A6WithPaostCard) "

        '****************************************************
        'A6にポストカードの用紙サイズ関連プロパティ定義
        '****************************************************

        ''' <summary>A6にポストカードの用紙サイズ</summary>
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property

#End Region

#Region " プロパティ(SmallSizeCopy) "

        '****************************************************
        '（定形長）の小サイズコピー関連プロパティ定義
        '****************************************************

        ''' <summary>（定形長）の小サイズコピー</summary>
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property

#End Region

#Region " プロパティ(AutoBooklet) "

        '****************************************************
        'オート製本関連プロパティ定義
        '****************************************************

        ''' <summary>オート製本</summary>
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

#End Region

#Region " プロパティ(InterSheetTray) "

        '****************************************************
        '間紙挿入トレイ関連プロパティ定義
        '****************************************************

        ''' <summary>間紙挿入トレイ</summary>
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property

#End Region

#Region " プロパティ(PriorityBrankSheetTray) "

        '****************************************************
        '優先給紙関連プロパティ定義
        '****************************************************

        ''' <summary>優先給紙</summary>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

#End Region

#Region " プロパティ(AmsSelect) "

        '****************************************************
        'AMS設定関連プロパティ定義
        '****************************************************

        ''' <summary>AMS設定</summary>
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As Parameter.CAmsSelect)
                ' The setter accepts Nothing, but Copy and Equals call AmsSelect.Copy and
                ' AmsSelect.Equals without a guard, so an object must be present before either
                ' runs.
                myAmsSelect = Value
            End Set
        End Property

#End Region

#Region " プロパティ(ForceTraySelect) "

        '****************************************************
        '強制用紙選択関連プロパティ定義
        '****************************************************

        ''' <summary>強制用紙選択</summary>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property

#End Region

#Region " プロパティ(ReversePaper) "

        '****************************************************
        '反転する紙関連プロパティ定義
        '****************************************************

        ''' <summary>反転する紙</summary>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property

#End Region

#Region " プロパティ(PlatenCopyDirection) "

        '****************************************************
        'プラテン原稿置き方向関連プロパティ定義
        '****************************************************

        ''' <summary>プラテン原稿置き方向</summary>
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property

#End Region

#Region " プロパティ(ValidDigitShiftValue) "

        '****************************************************
        '数字キー部分補正有効関連プロパティ定義
        '****************************************************

        ''' <summary>数字キー部分補正有効</summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                ' Stored as text like the other options. Copy and Equals handle it exactly as they
                ' handle the rest.
                myValidDigitShiftValue = Value
            End Set
        End Property

#End Region

#Region " プロパティ(ThreeFoldingSide) "

        '****************************************************
        '三つ折り時の折る面関連プロパティ定義
        '****************************************************

        ''' <summary>三つ折り時の折る面</summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property

#End Region

        '****************************************************
        'メンバー変数定義
        '****************************************************

        Private myAutoSort As String = ""                               'オートソート
        ''' <summary>
        ''' The string options start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on each of them on a new instance.
        ''' </summary>
        Private myMagnification As String = ""                          '倍率
        Private myA6WithPaostCard As String = ""                        'A6にポストカードサイズ
        Private mySmallSizeCopy As String = ""                          '定形長の小サイズコピー
        Private myAutoBooklet As String = ""                            'オート製本
        Private myInterSheetTray As String = ""                         '間紙挿入トレイ
        Private myPriorityBrankSheetTray As String = ""                 '優先給紙
        ''' <summary>
        ''' Created at construction, so Copy and Equals have an object to call even before anything
        ''' is assigned.
        ''' </summary>
        Private myAmsSelect As New Parameter.CAmsSelect                    'AMS設定
        Private myForceTraySelect As String = ""                        '強制用紙選択
        Private myReversePaper As String = ""                           '反転する紙
        Private myPlatenCopyDirection As String = ""                    'プラテン原稿置き方向
        Private myValidDigitShiftValue As String = ""                   '数字キー部分補正有効
        '>>>2007/05/08 ADD START Mantis:451
        Private myThreeFoldingSide As String = ""                       '三つ折り時の折る面
        '<<<2007/05/08 ADD E N D Mantis:451

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopySetting
            ' Strings are immutable, so assigning their references gives the copy equal values
            ' that later assignments on either object do not disturb.
            Dim th As New CCopySetting
            With th
                .AutoSort = AutoSort
                .Magnification = Magnification
                .A6WithPaostCard = A6WithPaostCard
                .SmallSizeCopy = SmallSizeCopy
                .AutoBooklet = AutoBooklet
                .InterSheetTray = InterSheetTray
                .PriorityBrankSheetTray = PriorityBrankSheetTray
                ' AmsSelect is the one nested object. It goes through its own Copy rather than
                ' being assigned by reference.
                .AmsSelect = AmsSelect.Copy
                .ForceTraySelect = ForceTraySelect
                ' The lines below keep the field order used in Equals, so both methods cover the
                ' same thirteen values.
                .ReversePaper = ReversePaper
                '>>>2008/04/17 ADD START Mantis:0000713
                .PlatenCopyDirection = PlatenCopyDirection
                '<<<2008/04/17 ADD E N D Mantis:0000713
                .ValidDigitShiftValue = ValidDigitShiftValue
                '>>>2007/05/08 ADD START Mantis:451
                .ThreeFoldingSide = ThreeFoldingSide
                '<<<2007/05/08 ADD E N D Mantis:451
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' Checks the thirteen values in a fixed order and returns False at the first
            ' difference. For example, two instances identical except for ThreeFoldingSide pass
            ' the first twelve checks and fail only the last. String comparison is ordinal and
            ' case-sensitive. objInfo must not be Nothing, since its members are read directly.
            With objInfo
                If AutoSort.Equals(.AutoSort) = False Then Return False
                If Magnification.Equals(.Magnification) = False Then Return False
                If A6WithPaostCard.Equals(.A6WithPaostCard) = False Then Return False
                If SmallSizeCopy.Equals(.SmallSizeCopy) = False Then Return False
                If AutoBooklet.Equals(.AutoBooklet) = False Then Return False
                If InterSheetTray.Equals(.InterSheetTray) = False Then Return False
                If PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then Return False
                ' AmsSelect is judged by its own Equals method.
                If AmsSelect.Equals(.AmsSelect) = False Then Return False
                If ForceTraySelect.Equals(.ForceTraySelect) = False Then Return False
                If ReversePaper.Equals(.ReversePaper) = False Then Return False
                '>>>2008/04/17 ADD START Mantis:0000713
                If PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then Return False
                '<<<2008/04/17 ADD E N D Mantis:0000713
                If ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then Return False
                '>>>2007/05/08 ADD START Mantis:451
                If ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then Return False
                '<<<2007/05/08 ADD E N D Mantis:451
            End With
            ' Reached only when all thirteen values match.
            Return True
        End Function

    End Class


End Namespace
