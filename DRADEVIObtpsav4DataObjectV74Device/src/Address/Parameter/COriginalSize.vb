' Describes the size of an original: whether it is detected automatically, a size code drawn from
' the SizeCode_ constants, a measure held in a CDimension2, and a feed direction. The detection
' flag is kept as text for XML under the element name Auto, and Equals reads it as a Boolean
' through IsAutoInfo. Copy duplicates the dimension through its own Copy, and Equals defers to its
' Equals, so both need Dimension to be set. The field initializers leave SizeCode and
' FeedDirection empty; the three SetDefault variants fill them in and differ only in size and
' detection.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' 原稿サイズ係
    ''' inf_OriginalSizeに対応
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COriginalSize

#Region "Membars"

        ''' <summary>
        ''' Starts as "True", the text form of True, so IsAutoInfo reads True until the value is
        ''' changed.
        ''' </summary>
        Private myAutoInfo As String = CStr(True)
        ''' <summary>
        ''' 自動検知
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>Auto</remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Stays empty until a SetDefault method or the setter assigns a code.
        ''' </summary>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' These are the texts stored in SizeCode, but the setter does not check against them.
        ''' Equals compares them case-sensitively, so the exact spelling matters; for example,
        ''' SizeCode_SRA3 is "Sra3".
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
        Public Const SizeCode_JapanesePostCard As String = "JapanesePostCard"
        Public Const SizeCode_PostCard4x6 As String = "PostCard4x6"
        Public Const SizeCode_A3Wide As String = "A3Wide"
        Public Const SizeCode_A4Wide As String = "A4Wide"
        Public Const SizeCode_A5Wide As String = "A5Wide"
        Public Const SizeCode_B4Wide As String = "B4Wide"
        Public Const SizeCode_B5Wide As String = "B5Wide"
        Public Const SizeCode_In11x17Wide As String = "In11x17Wide"
        Public Const SizeCode_In8_1_2x11Wide As String = "In8_1_2x11Wide"
        Public Const SizeCode_In5_1_2x8_1_2Wide As String = "In5_1_2x8_1_2Wide"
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
        Public Const SizeCode_EnvB5 As String = "EnvB5"
        Public Const SizeCode_EnvCom10 As String = "EnvCom10"
        Public Const SizeCode_EnvC5 As String = "EnvC5"
        Public Const SizeCode_EnvDL As String = "EnvDL"
        Public Const SizeCode_EnvMonarch As String = "EnvMonarch"
        Public Const SizeCode_In12x18 As String = "In12x18"
        Public Const SizeCode_Unknown As String = "Unknown"
        Public Const SizeCode_Custom As String = "Custom"
        Public Const SizeCode_SRA3 As String = "Sra3"
        Public Const SizeCode_EnvC4 As String = "EnvC4"
        Public Const SizeCode_EnvC6 As String = "EnvC6"
        Public Const SizeCode_EnvN3 As String = "EnvN3"
        Public Const SizeCode_EnvN4 As String = "EnvN4"
        Public Const SizeCode_EnvY3 As String = "EnvY3"
        Public Const SizeCode_EnvY4 As String = "EnvY4"
        Public Const SizeCode_EnvK1 As String = "EnvK1"
        Public Const SizeCode_EnvK2 As String = "EnvK2"
        Public Const SizeCode_EnvK3 As String = "EnvK3"
        Public Const SizeCode_JapaneseDoublePostCard As String = "JapaneseDoublePostCard"
        Public Const SizeCode_In8x10 As String = "In8x10"
        Public Const SizeCode_In8_1_2x12_11_16 As String = "In8_1_2x12_11_16"
        Public Const SizeCode_In8x10_1_2 As String = "In8x10_1_2"
        Public Const SizeCode_B5_ISO As String = "B5_ISO"

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance, so Dimension is set unless the setter assigns Nothing. Copy,
        ''' Equals and every SetDefault variant use it without a check.
        ''' </summary>
        Private myDimension As CDimension2 = New CDimension2
        '''<summary>
        '''寸法
        '''</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Dimension2")> _
        Public Property Dimension() As CDimension2
            Get
                Return myDimension
            End Get
            Set(ByVal Value As CDimension2)
                myDimension = Value
            End Set
        End Property

        ''' <summary>
        ''' "Sef" and "Lef" are the stored spellings, and Equals compares them case-sensitively.
        ''' </summary>
        Public Const FeedDirection_SEF As String = "Sef"
        Public Const FeedDirection_LEF As String = "Lef"
        ''' <summary>
        ''' Empty by default; only the SetDefault methods assign it, and each of them uses Sef.
        ''' </summary>
        Private myFeedDirection As String = ""
        '''<summary>
        '''送り方向
        '''</summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Leaves every field at its initializer value: AutoInfo "True", SizeCode and FeedDirection
        ''' empty, and a new CDimension2.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As COriginalSize
            Dim objInf As New COriginalSize
            With objInf
                .AutoInfo = AutoInfo
                .SizeCode = SizeCode
                ' Takes the result of the dimension's own Copy instead of assigning this
                ' instance's reference.
                .Dimension = Dimension.Copy()
                .FeedDirection = FeedDirection
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As COriginalSize) As Boolean
            With objInfo
                ' IsAutoInfo parses both texts, so "True" and "true" compare equal, while text
                ' that cannot be read as a Boolean raises an exception.
                If Not Me.IsAutoInfo.Equals(.IsAutoInfo) Then Return False
                ' SizeCode and FeedDirection use ordinal, case-sensitive String.Equals; this
                ' instance's values must not be Nothing.
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                ' Whether the two dimensions are equal is decided by CDimension2.Equals.
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function

        '''<summary>
        '''初期値設定
        '''</summary>
        Public Sub SetDefault()
            ' Resets the dimension in place through its own SetDefault rather than replacing it,
            ' so anything holding the same CDimension2 reference sees the reset as well.
            myAutoInfo = CStr(True)
            mySizeCode = SizeCode_A3
            myDimension.SetDefault()
            myFeedDirection = FeedDirection_SEF
        End Sub

        ''' <summary>
        ''' Same as SetDefault, except that the size is A4 and automatic detection is off, stored as
        ''' "False".
        ''' </summary>
        Public Sub SetDefaultForA4()
            myAutoInfo = CStr(False)
            mySizeCode = SizeCode_A4
            myDimension.SetDefault()
            myFeedDirection = FeedDirection_SEF
        End Sub

        ''' <summary>
        ''' Default for the A4 Sparrow models: the size is A4, as in SetDefaultForA4, while automatic
        ''' detection stays on as in SetDefault.
        ''' </summary>
        Public Sub SetDefaultForSparrow()
            myAutoInfo = CStr(True)
            mySizeCode = SizeCode_A4
            myDimension.SetDefault()
            myFeedDirection = FeedDirection_SEF
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' Kept out of the XML so the flag is serialized only once, through AutoInfo as the Auto
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool reads "True" or "False" in any case and reads numeric text as True when it
                ' is nonzero; any other text raises an exception.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", the same forms the SetDefault methods use.
                myAutoInfo = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
