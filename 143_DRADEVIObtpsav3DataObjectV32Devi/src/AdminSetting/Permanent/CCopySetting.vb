' Holds copy function settings as twelve strings and one nested CAmsSelect, for XML serialization.
' The constructor sets each string to empty and builds the nested object, so Copy and Equals can
' touch all thirteen members without null checks. Copy assigns the strings directly and rebuilds
' AmsSelect through its own Copy. Equals compares members in declaration order, stops at the first
' difference, and uses CAmsSelect's Equals for the nested member.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
''' <summary>
''' XmlSerializer places this type in the given namespace and needs the public parameterless
''' constructor to rebuild it. Property names become element names, so renaming a property such as
''' A6WithPaostCard changes the XML.
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CCopySetting
#Region "Field"

    ''' <summary>オートソート設定</summary>
    Private myAutoSort As String

    ''' <summary>拡大/縮小選択モード</summary>
    Private myMagnification As String

    ''' <summary>A6サイズはがきを優先</summary>
    Private myA6WithPaostCard As String

    ''' <summary>小サイズをコピーサイズに割り当て</summary>
    Private mySmallSizeCopy As String

    ''' <summary>自動ブックレット設定</summary>
    Private myAutoBooklet As String

    ''' <summary>インターシートトレイ設定</summary>
    Private myInterSheetTray As String

    ''' <summary>優先設定フラグ</summary>
    Private myPriorityBrankSheetTray As String

    ''' <summary>AMS設定</summary>
    Private myAmsSelect As CAmsSelect

    ''' <summary>強制用紙トレイ選択</summary>
    Private myForceTraySelect As String

    ''' <summary>予約優先</summary>
    Private myReversePaper As String

    ''' <summary>原稿台からの読込方向</summary>
    Private myPlatenCopyDirection As String

    ''' <summary>有効桁数-シフト量</summary>
    Private myValidDigitShiftValue As String

    ''' <summary>3つ折り時の折り方向</summary>
    Private myThreeFoldingSide As String

#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()

        'フィールドの初期化
        Me.myAutoSort = ""
        ' Every string starts as "" rather than Nothing. A deserialized instance keeps "" for any
        ' element missing from the XML, and Equals then compares it like any other value.
        Me.myMagnification = ""
        Me.myA6WithPaostCard = ""
        Me.mySmallSizeCopy = ""
        Me.myAutoBooklet = ""
        Me.myInterSheetTray = ""
        Me.myPriorityBrankSheetTray = ""
        ' This is the only nested member; it must exist before Copy or Equals is called, since
        ' both call into it with no null check.
        Me.myAmsSelect = New CAmsSelect
        Me.myForceTraySelect = ""
        Me.myReversePaper = ""
        Me.myPlatenCopyDirection = ""
        ' This is held as text like the other fields; no numeric parsing or range check happens in
        ' this class, so any string is kept as given.
        Me.myValidDigitShiftValue = ""
        Me.myThreeFoldingSide = ""

    End Sub

#End Region
#Region "Properties"
    ''' <summary>オートソート設定</summary>
    Public Property AutoSort() As String
        Get
            Return Me.myAutoSort
        End Get
        Set(ByVal Value As String)
            Me.myAutoSort = Value
        End Set
    End Property

    ''' <summary>拡大/縮小選択モード</summary>
    Public Property Magnification() As String
        Get
            Return Me.myMagnification
        End Get
        Set(ByVal Value As String)
            Me.myMagnification = Value
        End Set
    End Property

    ''' <summary>A6サイズはがきを優先</summary>
    Public Property A6WithPaostCard() As String
        Get
            Return Me.myA6WithPaostCard
        End Get
        Set(ByVal Value As String)
            Me.myA6WithPaostCard = Value
        End Set
    End Property

    ''' <summary>小サイズをコピーサイズに割り当て</summary>
    Public Property SmallSizeCopy() As String
        Get
            Return Me.mySmallSizeCopy
        End Get
        Set(ByVal Value As String)
            Me.mySmallSizeCopy = Value
        End Set
    End Property

    ''' <summary>自動ブックレット設定</summary>
    Public Property AutoBooklet() As String
        Get
            Return Me.myAutoBooklet
        End Get
        Set(ByVal Value As String)
            Me.myAutoBooklet = Value
        End Set
    End Property

    ''' <summary>インターシートトレイ設定</summary>
    Public Property InterSheetTray() As String
        Get
            Return Me.myInterSheetTray
        End Get
        Set(ByVal Value As String)
            Me.myInterSheetTray = Value
        End Set
    End Property

    ''' <summary>優先設定フラグ</summary>
    Public Property PriorityBrankSheetTray() As String
        Get
            Return Me.myPriorityBrankSheetTray
        End Get
        Set(ByVal Value As String)
            Me.myPriorityBrankSheetTray = Value
        End Set
    End Property

    ''' <summary>AMS設定</summary>
    Public Property AmsSelect() As CAmsSelect
        Get
            Return Me.myAmsSelect
        End Get
        Set(ByVal Value As CAmsSelect)
            Me.myAmsSelect = Value
        End Set
    End Property

    ''' <summary>強制用紙トレイ選択</summary>
    Public Property ForceTraySelect() As String
        Get
            Return Me.myForceTraySelect
        End Get
        Set(ByVal Value As String)
            Me.myForceTraySelect = Value
        End Set
    End Property

    ''' <summary>予約優先</summary>
    Public Property ReversePaper() As String
        Get
            Return Me.myReversePaper
        End Get
        Set(ByVal value As String)
            Me.myReversePaper = value
        End Set
    End Property

    ''' <summary>原稿台からの読込方向</summary>
    Public Property PlatenCopyDirection() As String
        Get
            Return Me.myPlatenCopyDirection
        End Get
        Set(ByVal value As String)
            Me.myPlatenCopyDirection = value
        End Set
    End Property

    ''' <summary>有効桁数-シフト量</summary>
    Public Property ValidDigitShiftValue() As String
        Get
            Return Me.myValidDigitShiftValue
        End Get
        Set(ByVal value As String)
            Me.myValidDigitShiftValue = value
        End Set
    End Property

    ''' <summary>3つ折り時の折り方向</summary>
    Public Property ThreeFoldingSide() As String
        Get
            Return Me.myThreeFoldingSide
        End Get
        Set(ByVal value As String)
            Me.myThreeFoldingSide = value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' CCopySetting オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CCopySetting オブジェクト</returns>
    Public Function Copy() As CCopySetting
        'データのコピー
        Dim CopyOf As New CCopySetting
        ' Every member is assigned, so the copy matches this object field for field. A property
        ' added to the class must also be added here and in Equals, or copies and comparisons will
        ' skip it without any error.
        With CopyOf
            .AutoSort = Me.AutoSort
            .Magnification = Me.Magnification
            .A6WithPaostCard = Me.A6WithPaostCard
            .SmallSizeCopy = Me.SmallSizeCopy
            .AutoBooklet = Me.AutoBooklet
            .InterSheetTray = Me.InterSheetTray
            .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
            ' Copy without parentheses is the same parameterless call; the new object gets what
            ' CAmsSelect.Copy returns instead of this object's reference.
            .AmsSelect = Me.AmsSelect.Copy
            .ForceTraySelect = Me.ForceTraySelect
            .ReversePaper = Me.ReversePaper
            .PlatenCopyDirection = Me.PlatenCopyDirection
            .ValidDigitShiftValue = Me.ValidDigitShiftValue
            .ThreeFoldingSide = Me.ThreeFoldingSide
        End With
        ' The returned object can have its string members edited without affecting this one.
        Return CopyOf
    End Function

    ''' <summary>
    ''' 指定された CCopySetting オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="ObjOf">比較する CCopySetting オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal ObjOf As CCopySetting) As Boolean
        ' ObjOf must not be Nothing, because With dereferences it on every line.
        With ObjOf
            ' The comparison is ordinal and case-sensitive: AutoSort "On" against "on" returns
            ' False here, and no later field is checked.
            If Not Me.AutoSort.Equals(.AutoSort) Then Return False
            If Not Me.Magnification.Equals(.Magnification) Then Return False
            If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
            If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
            If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
            If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
            If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
            ' This uses CAmsSelect's Equals, and its result decides this member the same way the
            ' string checks do.
            If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
            If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
            If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
            If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
            If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
            ' This is the last of the thirteen checks; the function returns True only when every
            ' one passes.
            If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
