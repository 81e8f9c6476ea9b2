' Holds copy-function settings as twelve strings and one nested Parameter.CAmsSelect object, and
' lets callers clone and compare them. Every field starts non-Nothing: the strings as "" and the
' nested object as a new instance. Copy and Equals depend on that, because they call methods on
' each value without checking it. Copy fills a fresh instance property by property. Equals walks
' the same properties in the same order and returns False at the first mismatch. A new setting
' must be added to both methods, or clones will drop it and comparisons will ignore it.
Namespace AdminSetting.Permanent
''' <summary>
''' CCopySettingの概要の説明です
''' </summary>
Public Class CCopySetting
#Region "Member"

    ''' <summary>自動ソート</summary>
    Private myAutoSort As String = ""

    ''' <summary>
    ''' There is no summary for this value or the next one. Like every string setting here, each
    ''' starts as "" and is stored, copied and compared as raw text, with no check of its contents.
    ''' </summary>
    Private myMagnification As String = ""

    Private myA6WithPaostCard As String = ""

    ''' <summary>自動縮小コピー</summary>
    Private mySmallSizeCopy As String = ""

    ''' <summary>自動製本モード</summary>
    Private myAutoBooklet As String = ""

    ''' <summary>両面コピー中の余白部給紙</summary>
    Private myInterSheetTray As String = ""

    ''' <summary>優先給紙トレイ</summary>
    Private myPriorityBrankSheetTray As String = ""

    ''' <summary>自動片面原稿替え枚合わせ設定</summary>
    Private myAmsSelect As New Parameter.CAmsSelect

    ''' <summary>強制給紙トレイ</summary>
    Private myForceTraySelect As String = ""

    ''' <summary>裏紙の繰り返し使用</summary>
    Private myReversePaper As String = ""

    ''' <summary>コピー向き設定（露光ガラス）</summary>
    Private myPlatenCopyDirection As String = ""

    ''' <summary>有効なけた合わせ値</summary>
    Private myValidDigitShiftValue As String = ""

    ''' <summary>両面3つ折り時の製本面</summary>
    Private myThreeFoldingSide As String = ""

#End Region

#Region "Property"

    ''' <summary>自動ソート</summary>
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

    ''' <summary>自動縮小コピー</summary>
    Public Property SmallSizeCopy() As String
        Get
            Return mySmallSizeCopy
        End Get
        Set(ByVal Value As String)
            mySmallSizeCopy = Value
        End Set
    End Property

    ''' <summary>自動製本モード</summary>
    Public Property AutoBooklet() As String
        Get
            Return myAutoBooklet
        End Get
        Set(ByVal Value As String)
            myAutoBooklet = Value
        End Set
    End Property

    ''' <summary>両面コピー中の余白部給紙</summary>
    Public Property InterSheetTray() As String
        Get
            Return myInterSheetTray
        End Get
        Set(ByVal Value As String)
            myInterSheetTray = Value
        End Set
    End Property

    ''' <summary>優先給紙トレイ</summary>
    Public Property PriorityBrankSheetTray() As String
        Get
            Return myPriorityBrankSheetTray
        End Get
        Set(ByVal Value As String)
            myPriorityBrankSheetTray = Value
        End Set
    End Property

    ''' <summary>自動片面原稿替え枚合わせ設定</summary>
    Public Property AmsSelect() As Parameter.CAmsSelect
        Get
            Return myAmsSelect
        End Get
        Set(ByVal Value As Parameter.CAmsSelect)
            ' The setter stores the caller's reference as it is, so changes made later through
            ' that reference show up here. The reference must not be Nothing, because Copy and
            ' Equals call methods on it.
            myAmsSelect = Value
        End Set
    End Property

    ''' <summary>強制給紙トレイ</summary>
    Public Property ForceTraySelect() As String
        Get
            Return myForceTraySelect
        End Get
        Set(ByVal Value As String)
            myForceTraySelect = Value
        End Set
    End Property

    ''' <summary>裏紙の繰り返し使用</summary>
    Public Property ReversePaper() As String
        Get
            Return myReversePaper
        End Get
        Set(ByVal Value As String)
            myReversePaper = Value
        End Set
    End Property

    ''' <summary>コピー向き設定（露光ガラス）</summary>
    Public Property PlatenCopyDirection() As String
        Get
            Return myPlatenCopyDirection
        End Get
        Set(ByVal Value As String)
            myPlatenCopyDirection = Value
        End Set
    End Property

    ''' <summary>有効なけた合わせ値</summary>
    Public Property ValidDigitShiftValue() As String
        Get
            Return myValidDigitShiftValue
        End Get
        Set(ByVal Value As String)
            myValidDigitShiftValue = Value
        End Set
    End Property

    ''' <summary>両面3つ折り時の製本面</summary>
    Public Property ThreeFoldingSide() As String
        Get
            Return myThreeFoldingSide
        End Get
        Set(ByVal Value As String)
            myThreeFoldingSide = Value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CCopySettingオブジェクト</returns>
    Public Function Copy() As CCopySetting
        ' Starts from a fresh instance, so any property not assigned below would keep its initial
        ' value in the clone: "" for a string, or a new object for AmsSelect.
        Dim objInfo As New CCopySetting
        With objInfo
            ' .NET strings cannot be changed in place, so assigning the same reference is enough
            ' for every string property. Only the nested object is taken through its own Copy.
            .AutoSort = Me.AutoSort
            .Magnification = Me.Magnification
            .A6WithPaostCard = Me.A6WithPaostCard
            .SmallSizeCopy = Me.SmallSizeCopy
            .AutoBooklet = Me.AutoBooklet
            .InterSheetTray = Me.InterSheetTray
            .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
            ' Takes the nested object from CAmsSelect's own Copy instead of assigning this
            ' instance's reference.
            .AmsSelect = Me.AmsSelect.Copy
            .ForceTraySelect = Me.ForceTraySelect
            .ReversePaper = Me.ReversePaper
            .PlatenCopyDirection = Me.PlatenCopyDirection
            .ValidDigitShiftValue = Me.ValidDigitShiftValue
            .ThreeFoldingSide = Me.ThreeFoldingSide
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCCopySettingオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
        ' objInfo must not be Nothing, because every check reads a property of it. The checks run
        ' in the order Copy assigns and stop at the first difference, so later properties are
        ' never read once one differs.
        With objInfo
            ' String.Equals is ordinal and case-sensitive, so a value of "A4" does not equal "a4".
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
            ' Delegates to CAmsSelect's Equals, so that type decides what counts as equal for the
            ' nested settings.
            If Me.AmsSelect.Equals(.AmsSelect) = False Then
                Return False
            End If
            If Me.ForceTraySelect.Equals(.ForceTraySelect) = False Then
                Return False
            End If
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
        ' Reached only when all thirteen properties matched.
        Return True
    End Function

#End Region

End Class
End Namespace
