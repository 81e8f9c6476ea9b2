' Holds an original's size: an auto-detect flag kept as the string form of a Boolean, a size code,
' a nested CDimension2 and a feed direction. XML serialization writes the string properties and
' the nested object, with AutoInfo and Dimension given the element names Auto and Dimension2.
' IsAutoInfo is an XmlIgnore Boolean view over the same field. Copy copies the strings and asks
' the nested CDimension2 for its own copy. Equals compares the four parts in order and stops at
' the first difference. SetDefault resets every part, resetting the nested object in place.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COriginalSize

        ''' <summary>自動検知</summary>
        Private myAutoInfo As String = CStr(True)

        ''' <summary>用紙サイズコード</summary>
        Private mySizeCode As String = ""

        ''' <summary>サイズ</summary>
        Private myDimension As New CDimension2()

        '''<summary>用紙送り方向</summary>
        Private myFeedDirection As String = ""
        ''' <summary>
        ''' FeedDirection is stored exactly as given and compared case-sensitively, so "sef" would
        ''' not match FeedDirection_SEF, the value SetDefault assigns.
        ''' </summary>
        Public Const FeedDirection_SEF As String = "Sef"
        Public Const FeedDirection_LEF As String = "Lef"

        ''' <summary>
        ''' SizeCode accepts any string; inside this class only SizeCode_A3 is used, as the value
        ''' SetDefault assigns.
        ''' </summary>
        Public Const SizeCode_A3 As String = "A3"
        Public Const SizeCode_B4 As String = "B4"
        Public Const SizeCode_A4 As String = "A4"
        Public Const SizeCode_B5 As String = "B5"
        Public Const SizeCode_A5 As String = "A5"
        Public Const SizeCode_B6 As String = "B6"
        Public Const SizeCode_A6 As String = "A6"
        Public Const SizeCode_Fls1 As String = "Fls1"
        Public Const SizeCode_Fls2 As String = "Fls2"
        Public Const SizeCode_Fls3 As String = "Fls3"
        Public Const SizeCode_Fls4 As String = "Fls4"
        Public Const SizeCode_Fls5 As String = "Fls5"
        Public Const SizeCode_Fls6 As String = "Fls6"
        Public Const SizeCode_In11x17 As String = "In11x17"
        Public Const SizeCode_In8_1_2x14 As String = "In8_1_2x14"
        Public Const SizeCode_In8_1_2x11 As String = "In8_1_2x11"
        Public Const SizeCode_In7_1_4x10_1_2 As String = "In7_1_4x10_1_2"
        Public Const SizeCode_In5_1_2x8_1_2 As String = "In5_1_2x8_1_2"
        Public Const SizeCode_11x15 As String = "11x15"
        Public Const SizeCode_11x14 As String = "11x14"
        Public Const SizeCode_8K_1 As String = "8K_1"
        Public Const SizeCode_8K_2 As String = "8K_2"
        Public Const SizeCode_8K_3 As String = "8K_3"
        Public Const SizeCode_8K_4 As String = "8K_4"
        Public Const SizeCode_8K_5 As String = "8K_5"
        Public Const SizeCode_16K_1 As String = "16K_1"
        Public Const SizeCode_16K_2 As String = "16K_2"
        Public Const SizeCode_16K_3 As String = "16K_3"
        Public Const SizeCode_16K_4 As String = "16K_4"
        Public Const SizeCode_16K_5 As String = "16K_5"
        Public Const SizeCode_PhotoE As String = "PhotoE"
        Public Const SizeCode_PhotoL As String = "PhotoL"
        Public Const SizeCode_9x13 As String = "9x13"
        Public Const SizeCode_10x15 As String = "10x15"
        Public Const SizeCode_13x18 As String = "13x18"
        Public Const SizeCode_In4x6 As String = "In4x6"
        Public Const SizeCode_In3x5 As String = "In3x5"
        Public Const SizeCode_In225x325 As String = "In225x325"
        Public Const SizeCode_A3Index As String = "A3Index"
        Public Const SizeCode_A4Index As String = "A4Index"
        Public Const SizeCode_B4Index As String = "B4Index"
        Public Const SizeCode_B5Index As String = "B5Index"
        Public Const SizeCode_In8_1_2x14Index As String = "In8_1_2x14Index"
        Public Const SizeCode_In8_1_2x11Index As String = "In8_1_2x11Index"
        Public Const SizeCode_In12x18 As String = "In12x18"
        Public Const SizeCode_Unknown As String = "Unknown"
        Public Const SizeCode_Custom As String = "Custom"
        Public Const SizeCode_SRA3 As String = "Sra3"
        ''' <summary>自動検知</summary>
        <System.Xml.Serialization.XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                ' Starts as CStr(True), so auto-detection is on for a new instance.
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>用紙サイズコード</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal strValue As String)
                mySizeCode = strValue
            End Set
        End Property

        ''' <summary>サイズ</summary>
        <System.Xml.Serialization.XmlElement("Dimension2")> _
        Public Property Dimension() As CDimension2
            Get
                ' Returns the held CDimension2 itself, so changes made through the returned object
                ' change this instance.
                Return myDimension
            End Get
            Set(ByVal value As CDimension2)
                myDimension = value
            End Set
        End Property

        '''<summary>用紙送り方向</summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal strValue As String)
                myFeedDirection = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COriginalSize
            Dim originalSize As New COriginalSize()
            With originalSize
                .AutoInfo = AutoInfo
                .SizeCode = SizeCode
                ' Dimension.Copy() is used instead of assigning the reference, so the new instance
                ' is not handed this instance's CDimension2 object; a Nothing Dimension throws
                ' NullReferenceException.
                .Dimension = Dimension.Copy()
                .FeedDirection = FeedDirection
            End With
            Return originalSize
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COriginalSize) As Boolean
            ' A Nothing objInfo throws NullReferenceException at the first member access.
            With objInfo
                ' The flag is compared as a Boolean, so "True" and "true" match; text CBool cannot
                ' convert throws InvalidCastException.
                If Not Me.IsAutoInfo.Equals(.IsAutoInfo) Then Return False
                ' Ordinal and case-sensitive: "a4" differs from SizeCode_A4.
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                ' CDimension2.Equals decides this step.
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' A new instance has an empty SizeCode and FeedDirection, but these lines set A3 and
            ' Sef. A fresh instance and a reset one therefore differ under Equals unless both are
            ' reset.
            myAutoInfo = CStr(True)
            mySizeCode = SizeCode_A3
            ' Resets the existing CDimension2 in place, so a reference obtained earlier through
            ' Dimension sees the reset.
            myDimension.SetDefault()
            myFeedDirection = FeedDirection_SEF
        End Sub

        '''<summary>自動検知</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal flagValue As Boolean)
                ' Writing through CStr leaves AutoInfo holding "True" or "False", which the
                ' getter's CBool can read back.
                myAutoInfo = CStr(flagValue)
            End Set
        End Property

    End Class
End Namespace
