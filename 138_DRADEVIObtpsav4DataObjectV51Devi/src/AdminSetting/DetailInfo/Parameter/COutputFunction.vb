' Holds a set of finishing options as 21 independent string properties: Shift, MailBin, three
' staple positions, three punch counts, nine fold properties, SaddleStich, PerfectBinding,
' CoverInsert and Trimming. Nothing is parsed or validated; each property stores and returns the
' text it is given. The constructor fills every field with the empty string so that Copy and
' Equals can read any member without a Nothing check. Copy and Equals walk the same 21 properties
' in the same order, so a new field must be added to the constructor, a property, Copy and Equals
' together, or copies and comparisons will ignore it.
Option Explicit On

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【COutputFunction】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputFunction
        ''' <summary>
        ''' Every field holds free text and starts as the empty string; nothing here limits the
        ''' values to a fixed set.
        ''' </summary>
        Private myShift As String
        ''' <summary>
        ''' MailBin is compared ordinally in Equals, so values that differ only in letter case count
        ''' as different.
        ''' </summary>
        Private myMailBin As String
        ''' <summary>コーナーステープル</summary>
        Private myCornerStaple As String
        ''' <summary>サイドステープル</summary>
        Private mySideStaple As String
        ''' <summary>センターステープル</summary>
        Private myCenterStaple As String
        ''' <summary>2点パンチ</summary>
        Private myPunch2Point As String
        ''' <summary>3点パンチ</summary>
        Private myPunch3Point As String
        ''' <summary>4点パンチ</summary>
        Private myPunch4Point As String

        '指定がない後処理ラベル
        ''' <summary>センターフォールド</summary>
        Private myCenterFold As String
        ''' <summary>マルチセンターフォールド</summary>
        Private myMultiCenterFold As String
        ''' <summary>Ｚフォールド</summary>
        Private myZFold As String
        ''' <summary>ジグザクフォールド</summary>
        Private myZigzagFold As String
        ''' <summary>レターフォールド</summary>
        Private myLetterFold As String
        ''' <summary>マルチレターフォールド</summary>
        Private myMultiLetterFold As String
        ''' <summary>ダブルパラレルフォールド</summary>
        Private myDoubleParallelFold As String


        'コントローラの機能の一覧から選択
        ''' <summary>マガジンフォールド</summary>
        Private myMagazineFolding As String
        ''' <summary>ゲートフォールド</summary>
        Private myGateFold As String
        ''' <summary>サドル中綴じ</summary>
        Private mySaddleStich As String
        ''' <summary>製本</summary>
        Private myPerfectBinding As String
        ''' <summary>表紙合紙</summary>
        Private myCoverInsert As String

        '仕様にないが追加
        ''' <summary>断裁</summary>
        Private myTrimming As String

        ''' <summary>
        ''' Assigns the empty string to all 21 fields instead of leaving them Nothing. Equals calls
        ''' Equals on each of this instance's values, which would throw NullReferenceException on a
        ''' Nothing field, so these defaults are what make a fresh instance comparable.
        ''' XmlSerializer also runs this parameterless constructor before reading elements, so any
        ''' element missing from the input keeps its empty default.
        ''' </summary>
        Public Sub New()

            myShift = ""
            myMailBin = ""
            myCornerStaple = ""
            mySideStaple = ""
            myCenterStaple = ""
            myPunch2Point = ""
            myPunch3Point = ""
            myPunch4Point = ""
            myCenterFold = ""
            myMultiCenterFold = ""
            myZFold = ""
            myZigzagFold = ""
            myLetterFold = ""
            myMultiLetterFold = ""
            myDoubleParallelFold = ""
            myMagazineFolding = ""
            myGateFold = ""
            mySaddleStich = ""
            myPerfectBinding = ""
            myCoverInsert = ""
            ' A field added later needs its default here too, or Equals on a fresh instance would
            ' throw at that field.
            myTrimming = ""

        End Sub

#Region "Shift"
        ''' <summary>
        ''' シフト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Shift() As String
            Get
                ' An instance that was never assigned a shift returns the empty string set by the
                ' constructor.
                Return myShift
            End Get
            Set(ByVal Value As String)
                myShift = Value
            End Set
        End Property
#End Region

#Region "MailBin"
        ''' <summary>
        ''' メールビン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailBin() As String
            Get
                Return myMailBin
            End Get
            Set(ByVal Value As String)
                ' Stored exactly as given, with no trimming or case change, so Equals compares it
                ' as it was set.
                myMailBin = Value
            End Set
        End Property
#End Region

#Region "CornerStaple"
        ''' <summary>
        ''' コーナーステープル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CornerStaple() As String
            Get
                Return myCornerStaple
            End Get
            Set(ByVal Value As String)
                ' Accepts any string; storing Nothing here makes Equals throw when it reaches the
                ' CornerStaple check on this instance.
                myCornerStaple = Value
            End Set
        End Property
#End Region

#Region "SideStaple"
        ''' <summary>
        ''' サイドステープル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SideStaple() As String
            Get
                ' Copy and Equals read this property rather than the field, so any logic added to
                ' the getter affects both.
                Return mySideStaple
            End Get
            Set(ByVal Value As String)
                mySideStaple = Value
            End Set
        End Property
#End Region

#Region "CenterStaple"
        ''' <summary>
        ''' センターステープル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CenterStaple() As String
            Get
                ' Corner, side and center staple each have their own field and are copied and
                ' compared independently.
                Return myCenterStaple
            End Get
            Set(ByVal Value As String)
                myCenterStaple = Value
            End Set
        End Property
#End Region

#Region "Punch2Point"
        ''' <summary>
        ''' 2点パンチ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch2Point() As String
            Get
                Return myPunch2Point
            End Get
            Set(ByVal Value As String)
                ' The three punch fields are separate; setting one leaves the others untouched.
                myPunch2Point = Value
            End Set
        End Property
#End Region

#Region "Punch3Point"
        ''' <summary>
        ''' 3点パンチ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch3Point() As String
            Get
                Return myPunch3Point
            End Get
            Set(ByVal Value As String)
                myPunch3Point = Value
            End Set
        End Property
#End Region

#Region "Punch4Point"
        ''' <summary>
        ''' 4点パンチ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch4Point() As String
            Get
                ' Two instances that never set this both return the empty string and so pass this
                ' check in Equals.
                Return myPunch4Point
            End Get
            Set(ByVal Value As String)
                myPunch4Point = Value
            End Set
        End Property
#End Region

#Region "CenterFold"
        ''' <summary>
        ''' センターフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CenterFold() As String
            Get
                Return myCenterFold
            End Get
            Set(ByVal Value As String)
                ' Nothing in this class stops several fold properties from holding values at the
                ' same time.
                myCenterFold = Value
            End Set
        End Property
#End Region

#Region "MultiCenterFold"
        ''' <summary>
        ''' マルチセンターフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiCenterFold() As String
            Get
                Return myMultiCenterFold
            End Get
            Set(ByVal Value As String)
                myMultiCenterFold = Value
            End Set
        End Property
#End Region

#Region "ZFold"
        ''' <summary>
        ''' Ｚフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ZFold() As String
            Get
                Return myZFold
            End Get
            Set(ByVal Value As String)
                ' Accepts any text, including the empty string that the constructor uses as the
                ' unset value.
                myZFold = Value
            End Set
        End Property
#End Region

#Region "ZigzagFold"
        ''' <summary>
        ''' ジグザクフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ZigzagFold() As String
            Get
                Return myZigzagFold
            End Get
            Set(ByVal Value As String)
                ' Compared only with the other instance's ZigzagFold, so the same text in ZFold
                ' and ZigzagFold never counts as a match.
                myZigzagFold = Value
            End Set
        End Property
#End Region

#Region "LetterFold"
        ''' <summary>
        ''' レターフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LetterFold() As String
            Get
                ' Returns the raw text; no conversion to a Boolean or an enumeration happens here.
                Return myLetterFold
            End Get
            Set(ByVal Value As String)
                myLetterFold = Value
            End Set
        End Property
#End Region

#Region "MultiLetterFold"
        ''' <summary>
        ''' マルチレターフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLetterFold() As String
            Get
                Return myMultiLetterFold
            End Get
            Set(ByVal Value As String)
                myMultiLetterFold = Value
            End Set
        End Property
#End Region

#Region "DoubleParallelFold"
        ''' <summary>
        ''' ダブルパラレルフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DoubleParallelFold() As String
            Get
                Return myDoubleParallelFold
            End Get
            Set(ByVal Value As String)
                myDoubleParallelFold = Value
            End Set
        End Property
#End Region

#Region "MagazineFolding"
        ''' <summary>
        ''' マガジンフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MagazineFolding() As String
            Get
                Return myMagazineFolding
            End Get
            Set(ByVal Value As String)
                ' Setting the same text again changes nothing; there is no change tracking or
                ' notification.
                myMagazineFolding = Value
            End Set
        End Property
#End Region

#Region "GateFold"
        ''' <summary>
        ''' ゲートフォールド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GateFold() As String
            Get
                Return myGateFold
            End Get
            Set(ByVal Value As String)
                myGateFold = Value
            End Set
        End Property
#End Region

#Region "SaddleStich"
        ''' <summary>
        ''' サドル中綴じ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaddleStich() As String
            Get
                Return mySaddleStich
            End Get
            Set(ByVal Value As String)
                ' XmlSerializer names elements after public properties by default, so renaming
                ' SaddleStich would change the element name in serialized output.
                mySaddleStich = Value
            End Set
        End Property
#End Region

#Region "PerfectBinding"
        ''' <summary>
        ''' 製本
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PerfectBinding() As String
            Get
                ' Public read and write access is what XmlSerializer needs to write this property
                ' and read it back.
                Return myPerfectBinding
            End Get
            Set(ByVal Value As String)
                myPerfectBinding = Value
            End Set
        End Property
#End Region

#Region "CoverInsert"
        ''' <summary>
        ''' 表紙合紙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CoverInsert() As String
            Get
                Return myCoverInsert
            End Get
            Set(ByVal Value As String)
                ' Copy hands the same string reference to the new instance; strings are immutable,
                ' so the two objects still stay independent.
                myCoverInsert = Value
            End Set
        End Property
#End Region

#Region "Trimming"
        ''' <summary>
        ''' 断裁
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Trimming() As String
            Get
                Return myTrimming
            End Get
            Set(ByVal Value As String)
                ' Declared last and also the last property handled by the constructor, Copy and
                ' Equals.
                myTrimming = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.出力機能クラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputFunction
            ' Builds a new instance and assigns all 21 properties from this one through their
            ' setters. The new object shares string references with the source, but since strings
            ' cannot change in place, setting a property on either object later does not affect
            ' the other. A copy of an instance with no Nothing properties returns True from Equals
            ' against its source.
            Dim [myClass] As New COutputFunction

            With [myClass]
                ' The order of these assignments does not matter, since each setter only stores
                ' its value.
                .Shift = Me.Shift
                .MailBin = Me.MailBin
                .CornerStaple = Me.CornerStaple
                .SideStaple = Me.SideStaple
                .CenterStaple = Me.CenterStaple
                .Punch2Point = Me.Punch2Point
                .Punch3Point = Me.Punch3Point
                .Punch4Point = Me.Punch4Point
                .CenterFold = Me.CenterFold
                .MultiCenterFold = Me.MultiCenterFold
                .ZFold = Me.ZFold
                .ZigzagFold = Me.ZigzagFold
                .LetterFold = Me.LetterFold
                .MultiLetterFold = Me.MultiLetterFold
                .DoubleParallelFold = Me.DoubleParallelFold
                .MagazineFolding = Me.MagazineFolding
                .GateFold = Me.GateFold
                .SaddleStich = Me.SaddleStich
                .PerfectBinding = Me.PerfectBinding
                .CoverInsert = Me.CoverInsert
                .Trimming = Me.Trimming
            End With

            ' The caller owns the returned object; it has no link back to Me.
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputFunction) As Boolean
            ' Compares the 21 properties pair by pair with String.Equals, which is ordinal and
            ' case sensitive, and returns False at the first mismatch. Example: if two instances
            ' differ only in CornerStaple, holding "x" and "X", the Shift and MailBin checks pass
            ' and the method returns False at the CornerStaple line. objInfo must not be Nothing,
            ' nor any property of Me; a Nothing value on objInfo's side just compares unequal.
            ' Being an overload, not an override, it is not reached through calls on an Object
            ' reference.
            With objInfo
                ' The order of checks only decides where a mismatch stops the method, never the
                ' result.
                If Not Me.Shift.Equals(.Shift) Then Return False
                If Not Me.MailBin.Equals(.MailBin) Then Return False
                If Not Me.CornerStaple.Equals(.CornerStaple) Then Return False
                If Not Me.SideStaple.Equals(.SideStaple) Then Return False
                If Not Me.CenterStaple.Equals(.CenterStaple) Then Return False
                If Not Me.Punch2Point.Equals(.Punch2Point) Then Return False
                If Not Me.Punch3Point.Equals(.Punch3Point) Then Return False
                If Not Me.Punch4Point.Equals(.Punch4Point) Then Return False
                If Not Me.CenterFold.Equals(.CenterFold) Then Return False
                If Not Me.MultiCenterFold.Equals(.MultiCenterFold) Then Return False
                If Not Me.ZFold.Equals(.ZFold) Then Return False
                If Not Me.ZigzagFold.Equals(.ZigzagFold) Then Return False
                If Not Me.LetterFold.Equals(.LetterFold) Then Return False
                If Not Me.MultiLetterFold.Equals(.MultiLetterFold) Then Return False
                If Not Me.DoubleParallelFold.Equals(.DoubleParallelFold) Then Return False
                If Not Me.MagazineFolding.Equals(.MagazineFolding) Then Return False
                If Not Me.GateFold.Equals(.GateFold) Then Return False
                If Not Me.SaddleStich.Equals(.SaddleStich) Then Return False
                If Not Me.PerfectBinding.Equals(.PerfectBinding) Then Return False
                If Not Me.CoverInsert.Equals(.CoverInsert) Then Return False
                ' A field added to the class needs its own check here, or differences in it are
                ' ignored.
                If Not Me.Trimming.Equals(.Trimming) Then Return False
            End With

            ' Reached only when all 21 pairs matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
