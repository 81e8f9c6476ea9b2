' Holds the copy-function settings: twelve plain strings and one nested object, the AMS selection,
' with value-style Copy and Equals over all thirteen. Every string defaults to "" rather than
' Nothing, so a freshly created instance can be compared without null checks. Copy assigns the
' strings and clones AmsSelect through its own Copy. Equals checks the thirteen members in
' declaration order and stops at the first mismatch, so adding a setting means changing the field,
' the property, Copy and Equals together.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 機能/コピー設定テーブル データクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCopySetting

        ''' <summary>自動ソート機能</summary>
        Private myAutoSort As String = ""
        '拡大/縮小コピー
        Private myMagnification As String = ""
        'A6現申込サイズ用紙給紙時
        Private myA6WithPaostCard As String = ""
        '小サイズ原稿の切り出し
        Private mySmallSizeCopy As String = ""
        '自動製本（オートブック）機能の使用
        Private myAutoBooklet As String = ""
        '合紙挿入用給紙トレイ
        Private myInterSheetTray As String = ""
        '優先ブランク用紙給紙トレイ
        Private myPriorityBrankSheetTray As String = ""
        'AMS選択
        Private myAmsSelect As New CAmsSelect()
        '自動給紙トレイ選択
        Private myForceTraySelect As String = ""
        '反動コピーの有効
        Private myReversePaper As String = ""
        '原稿台コピー時の原稿方向
        Private myPlatenCopyDirection As String = ""
        'コピーデジタルシフト調整用数値
        Private myValidDigitShiftValue As String = ""
        '3つ折り（外３折り）手差しの折り込み面設定
        Private myThreeFoldingSide As String = ""

        ''' <summary>自動ソート機能</summary>
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                ' Like every setter in this class, it stores the value unchecked, so Nothing is
                ' accepted here and only fails later, when Equals calls String.Equals on it.
                myAutoSort = Value
            End Set
        End Property

        ''' <summary>拡大/縮小設定</summary>
        Public Property Magnification() As String
            Get
                ' The setting is kept as text, so two spellings of the same number, such as "100"
                ' and "100.0", compare as different in Equals.
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property

        ''' <summary>A6現申込サイズ用紙給紙時</summary>
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property

        ''' <summary>小サイズ原稿の切り出し</summary>
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property
        '自動製本（中綴じ）機能の使用
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

        ''' <summary>合紙挿入用給紙トレイ</summary>
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property

        ''' <summary>優先ブランク用紙給紙トレイ</summary>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property

        ''' <summary>AMS選択</summary>
        Public Property AmsSelect() As CAmsSelect
            Get
                ' The setter keeps the caller's object reference. Setting Nothing makes Copy and
                ' Equals throw when they reach AmsSelect.
                Return myAmsSelect
            End Get
            Set(ByVal Value As CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property

        ''' <summary>自動給紙トレイ選択</summary>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property

        ''' <summary>反動コピーの有効</summary>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property

        ''' <summary>原稿台コピー時の原稿方向</summary>
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property

        ''' <summary>コピーデジタルシフト調整用数値</summary>
        Public Property ValidDigitShiftValue() As String
            Get
                ' The numeric adjustment is stored as a string, with no parse or range check here.
                ' Equals compares the text, so "5" and "05" count as different settings.
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property

        ''' <summary>3つ折り（外３折り）手差しの折り込み面設定</summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns>
        ''' 複製されたオブジェクト参照を返却します。
        ''' </returns>
        Public Function Copy() As CCopySetting
            ' Field initializers give the new instance its own default CAmsSelect, which the Copy
            ' result below replaces.
            Dim objRet As New CCopySetting

            ' The With block writes through the public setters, so any logic later added to a
            ' setter also runs on copies.
            With objRet
                ' Strings are immutable, so copying the reference is enough for every string line
                ' in this block.
                .AutoSort = AutoSort
                .Magnification = Magnification
                .A6WithPaostCard = A6WithPaostCard
                .SmallSizeCopy = SmallSizeCopy
                .AutoBooklet = AutoBooklet
                .InterSheetTray = InterSheetTray
                .PriorityBrankSheetTray = PriorityBrankSheetTray
                ' AmsSelect is the single nested member and the only one cloned; it goes through
                ' its own Copy rather than being shared with this instance.
                .AmsSelect = AmsSelect.Copy()
                .ForceTraySelect = ForceTraySelect
                .ReversePaper = ReversePaper
                .PlatenCopyDirection = PlatenCopyDirection
                .ValidDigitShiftValue = ValidDigitShiftValue
                .ThreeFoldingSide = ThreeFoldingSide
            End With

            Copy = objRet
        End Function

        ''' <summary>
        ''' オブジェクト値比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>
        ''' True = 一致, False = 不一致
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean

            ' Members are compared in the same order as they are declared and copied.
            ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ. A Nothing
            ' string on this side throws, one on objInfo's side gives False, and objInfo itself
            ' must not be Nothing.
            With objInfo
                '自動ソート機能
                If (Not (AutoSort.Equals(.AutoSort))) Then
                    Return (False)
                End If
                '拡大/縮小コピー
                If (Not (Magnification.Equals(.Magnification))) Then
                    Return (False)
                End If
                'A6現申込サイズ用紙給紙時
                If (Not (A6WithPaostCard.Equals(.A6WithPaostCard))) Then
                    Return (False)
                End If
                '小サイズ原稿の切り出し
                If (Not (SmallSizeCopy.Equals(.SmallSizeCopy))) Then
                    Return (False)
                End If
                '自動製本（オートブック）機能の使用
                If (Not (AutoBooklet.Equals(.AutoBooklet))) Then
                    Return (False)
                End If
                '合紙挿入用給紙トレイ
                If (Not (InterSheetTray.Equals(.InterSheetTray))) Then
                    Return (False)
                End If
                '優先ブランク用紙給紙トレイ
                If (Not (PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray))) Then
                    Return (False)
                End If
                'AMS選択
                If (Not (AmsSelect.Equals(.AmsSelect))) Then
                    Return (False)
                End If
                '自動給紙トレイ選択
                If (Not (ForceTraySelect.Equals(.ForceTraySelect))) Then
                    Return (False)
                End If
                '反動コピーの有効
                If (Not (ReversePaper.Equals(.ReversePaper))) Then
                    Return (False)
                End If
                '原稿台コピー時の原稿方向
                If (Not (PlatenCopyDirection.Equals(.PlatenCopyDirection))) Then
                    Return (False)
                End If
                'コピーデジタルシフト調整用数値
                If (Not (ValidDigitShiftValue.Equals(.ValidDigitShiftValue))) Then
                    Return (False)
                End If
                '3つ折り（外３折り）手差しの折り込み面設定
                If (Not (ThreeFoldingSide.Equals(.ThreeFoldingSide))) Then
                    Return (False)
                End If

            End With

            ' Reached only when all thirteen members matched.
            Return (True)
        End Function
    End Class
End Namespace
