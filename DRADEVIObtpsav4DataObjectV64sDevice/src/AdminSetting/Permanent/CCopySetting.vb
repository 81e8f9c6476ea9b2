' Holds the copy-related settings as twelve strings and one nested CAmsSelect, with Copy and a
' typed Equals for value comparison. No field has an initializer, so the constructor sets every
' string to "" and creates the CAmsSelect. Equals relies on that for every member, and Copy relies
' on it for AmsSelect. Copy starts from a new instance and overwrites all thirteen members. Equals
' compares them in the same order and stops at the first difference.
Namespace AdminSetting.Permanent
''' <summary>
''' コピー設定関連項目を格納
''' </summary>
''' <remarks></remarks>
Public Class CCopySetting

    ''' <summary>
    ''' 小冊子両面作成
    ''' </summary>
    ''' <value>Enable|Disable</value>
    ''' <returns>Enable|Disable</returns>
    ''' <remarks></remarks>
    Public Property AutoSort() As String
        Get
            ' The setters keep any text as given, and the values listed in the summaries are not
            ' enforced. Equals needs these values to be non-Nothing on this instance.
            Return Me.myAutoSort
        End Get
        Set(ByVal value As String)
            Me.myAutoSort = value
        End Set
    End Property

    ''' <summary>
    ''' 自動変倍
    ''' </summary>
    ''' <value>Enable|Disable</value>
    ''' <returns>Enable|Disable</returns>
    ''' <remarks></remarks>
    Public Property Magnification() As String
        Get
            Return Me.myMagnification
        End Get
        Set(ByVal value As String)
            Me.myMagnification = value
        End Set
    End Property

    ''' <summary>
    ''' A6サイズ
    ''' </summary>
    ''' <value>SAEF_12345|Priority_A6C</value>
    ''' <returns>SAEF_12345|Priority_A6C</returns>
    ''' <remarks></remarks>
    Public Property A6WithPaostCard() As String
        Get
            Return Me.myA6WithPaostCard
        End Get
        Set(ByVal value As String)
            Me.myA6WithPaostCard = value
        End Set
    End Property

    ''' <summary>
    ''' 特殊サイズのコピー
    ''' </summary>
    ''' <value>Enable|Disable</value>
    ''' <returns>Enable|Disable</returns>
    ''' <remarks></remarks>
    Public Property SmallSizeCopy() As String
        Get
            Return Me.mySmallSizeCopy
        End Get
        Set(ByVal value As String)
            Me.mySmallSizeCopy = value
        End Set
    End Property

    ''' <summary>
    ''' 自動小冊子作成
    ''' </summary>
    ''' <value>Enable|Disable</value>
    ''' <returns>Enable|Disable</returns>
    ''' <remarks></remarks>
    Public Property AutoBooklet() As String
        Get
            Return Me.myAutoBooklet
        End Get
        Set(ByVal value As String)
            Me.myAutoBooklet = value
        End Set
    End Property

    ''' <summary>
    ''' 合紙トレイ
    ''' </summary>
    ''' <value>Tray1|Tray2|Tray3|Tray4|LCT1|LCT2|LCT3|LCT4</value>
    ''' <returns>Tray1|Tray2|Tray3|Tray4|LCT1|LCT2|LCT3|LCT4</returns>
    ''' <remarks></remarks>
    Public Property InterSheetTray() As String
        Get
            ' The getter returns whatever was last set, including "", whether or not it is one of
            ' the listed tray names.
            Return Me.myInterSheetTray
        End Get
        Set(ByVal value As String)
            Me.myInterSheetTray = value
        End Set
    End Property

    ''' <summary>
    ''' 片面優先のプリントブランク用紙トレイ
    ''' </summary>
    ''' <value>Tray1|Tray2|Tray3|Tray4|FixedTray|LCT1|LCT2|LCT3|LCT4</value>
    ''' <returns>Tray1|Tray2|Tray3|Tray4|FixedTray|LCT1|LCT2|LCT3|LCT4</returns>
    ''' <remarks></remarks>
    Public Property PriorityBrankSheetTray() As String
        Get
            Return Me.myPriorityBrankSheetTray
        End Get
        Set(ByVal value As String)
            Me.myPriorityBrankSheetTray = value
        End Set
    End Property

    ''' <summary>
    ''' AMS
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AmsSelect() As Parameter.CAmsSelect
        Get
            ' AmsSelect is the only member that is not a string. Copy duplicates it through
            ' CAmsSelect.Copy, and Equals delegates to CAmsSelect.Equals.
            Return Me.myAmsSelect
        End Get
        Set(ByVal value As Parameter.CAmsSelect)
            Me.myAmsSelect = value
        End Set
    End Property

    ''' <summary>
    ''' トレイの強制選択
    ''' </summary>
    ''' <value>Tray1|Tray2|Tray3|Tray4|Platen</value>
    ''' <returns>Tray1|Tray2|Tray3|Tray4|Platen</returns>
    ''' <remarks></remarks>
    Public Property ForceTraySelect() As String
        Get
            Return Me.myForceTraySelect
        End Get
        Set(ByVal value As String)
            Me.myForceTraySelect = value
        End Set
    End Property

    ''' <summary>
    ''' 逆向き用紙
    ''' </summary>
    ''' <value>Tray1|Tray2|Tray3|Tray4</value>
    ''' <returns>Tray1|Tray2|Tray3|Tray4</returns>
    ''' <remarks></remarks>
    Public Property ReversePaper() As String
        Get
            Return Me.myReversePaper
        End Get
        Set(ByVal value As String)
            Me.myReversePaper = value
        End Set
    End Property

    ''' <summary>
    ''' 原稿台からのコピー時向き選択
    ''' </summary>
    ''' <value>Disable|NormalPaper|ReversePaper</value>
    ''' <returns>Disable|NormalPaper|ReversePaper</returns>
    ''' <remarks></remarks>
    Public Property PlatenCopyDirection() As String
        Get
            Return Me.myPlatenCopyDirection
        End Get
        Set(ByVal value As String)
            Me.myPlatenCopyDirection = value
        End Set
    End Property

    ''' <summary>
    ''' 有効桁数シフト値(製&認用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ValidDigitShiftValue() As String
        Get
            ' The value is kept as text, with no parsing or range check in this class.
            Return Me.myValidDigitShiftValue
        End Get
        Set(ByVal value As String)
            Me.myValidDigitShiftValue = value
        End Set
    End Property

    ''' <summary>
    ''' 3つ折り設定(製&認用)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ThreeFoldingSide() As String
        Get
            Return Me.myThreeFoldingSide
        End Get
        Set(ByVal value As String)
            Me.myThreeFoldingSide = value
        End Set
    End Property

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Without this constructor every string field would be Nothing, since the declarations
        ' carry no initializers.
        Me.myAutoSort = ""
        Me.myMagnification = ""
        Me.myA6WithPaostCard = ""
        Me.mySmallSizeCopy = ""
        Me.myAutoBooklet = ""
        Me.myInterSheetTray = ""
        Me.myPriorityBrankSheetTray = ""
        ' A fresh CAmsSelect lets Copy and Equals call into it on a default instance.
        Me.myAmsSelect = New Parameter.CAmsSelect
        Me.myForceTraySelect = ""
        Me.myReversePaper = ""
        Me.myPlatenCopyDirection = ""
        Me.myValidDigitShiftValue = ""
        ' After construction all twelve strings are "". Two default instances are equal exactly
        ' when their CAmsSelect objects are equal under CAmsSelect.Equals.
        Me.myThreeFoldingSide = ""
    End Sub

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたCCopySetting</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCopySetting
        ' The constructor's defaults last only until each member is overwritten below, and the
        ' CAmsSelect created here is replaced by the copied one.
        Dim newObj As New CCopySetting

        With newObj
            ' The assignments go through the public setters, which only store the value.
            .AutoSort = Me.AutoSort
            .Magnification = Me.Magnification
            .A6WithPaostCard = Me.A6WithPaostCard
            .SmallSizeCopy = Me.SmallSizeCopy
            .AutoBooklet = Me.AutoBooklet
            .InterSheetTray = Me.InterSheetTray
            .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
            ' Strings are assigned directly, since .NET strings are immutable. Only AmsSelect is
            ' taken from a Copy call, not from the shared reference.
            .AmsSelect = Me.AmsSelect.Copy
            .ForceTraySelect = Me.ForceTraySelect
            .ReversePaper = Me.ReversePaper
            .PlatenCopyDirection = Me.PlatenCopyDirection
            .ValidDigitShiftValue = Me.ValidDigitShiftValue
            .ThreeFoldingSide = Me.ThreeFoldingSide
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' CCopySettingの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するCCopySetting</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CCopySetting) As Boolean

        ' objInfo must not be Nothing. Each comparison is ordinal, so "Enable" and "enable"
        ' differ. A Nothing on objInfo's side gives False.
        With objInfo

            ' AutoSort is compared first, and a mismatch here returns False before
            ' AmsSelect.Equals is called.
            If Me.AutoSort.Equals(.AutoSort) = False Then
                Return False
            End If

            If Me.Magnification.Equals(.Magnification) = False Then
                Return False
            End If

            If Me.A6WithPaostCard.Equals(.A6WithPaostCard) = False Then
                Return False
            End If

            If Me.SmallSizeCopy.Equals(.SmallSizeCopy) = False Then
                Return False
            End If

            If Me.AutoBooklet.Equals(.AutoBooklet) = False Then
                Return False
            End If

            If Me.InterSheetTray.Equals(.InterSheetTray) = False Then
                Return False
            End If

            If Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = False Then
                Return False
            End If

            ' CAmsSelect.Equals decides whether AmsSelect matches.
            If Me.AmsSelect.Equals(.AmsSelect) = False Then
                Return False
            End If

            If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then
                Return False
            End If

            ' Example: two instances that differ only in ReversePaper, "Tray1" against "Tray2",
            ' pass the first nine comparisons and return False here at the tenth.
            If Me.ReversePaper.Equals(.ReversePaper) = False Then
                Return False
            End If

            If Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = False Then
                Return False
            End If

            If Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = False Then
                Return False
            End If

            If Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = False Then
                Return False
            End If

        End With

        ' This is reached only when all thirteen members matched.
        Return True
    End Function

    ''' <summary>
    ''' 小冊子両面作成
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoSort As String

    ''' <summary>
    ''' 自動変倍
    ''' </summary>
    ''' <remarks></remarks>
    Private myMagnification As String

    ''' <summary>
    ''' A6サイズ
    ''' </summary>
    ''' <remarks></remarks>
    Private myA6WithPaostCard As String

    ''' <summary>
    ''' 特殊サイズのコピー
    ''' </summary>
    ''' <remarks></remarks>
    Private mySmallSizeCopy As String

    ''' <summary>
    ''' 自動小冊子作成
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoBooklet As String

    ''' <summary>
    ''' 合紙トレイ
    ''' </summary>
    ''' <remarks></remarks>
    Private myInterSheetTray As String

    ''' <summary>
    ''' 片面優先のプリントブランク用紙トレイ
    ''' </summary>
    ''' <remarks></remarks>
    Private myPriorityBrankSheetTray As String

    ''' <summary>
    ''' AMS
    ''' </summary>
    ''' <remarks></remarks>
    Private myAmsSelect As Parameter.CAmsSelect

    ''' <summary>
    ''' トレイの強制選択
    ''' </summary>
    ''' <remarks></remarks>
    Private myForceTraySelect As String

    ''' <summary>
    ''' 逆向き用紙
    ''' </summary>
    ''' <remarks></remarks>
    Private myReversePaper As String

    ''' <summary>
    ''' 原稿台からのコピー時向き選択
    ''' </summary>
    ''' <remarks></remarks>
    Private myPlatenCopyDirection As String

    ''' <summary>
    ''' 有効桁数シフト値(製&認用)
    ''' </summary>
    ''' <remarks></remarks>
    Private myValidDigitShiftValue As String

    ''' <summary>
    ''' 3つ折り設定(製&認用)
    ''' </summary>
    ''' <remarks></remarks>
    Private myThreeFoldingSide As String

End Class

End Namespace
