' Defines the parameter objects for device job settings: image adjustment, print layout, trimming,
' a fax host and port, job identity, tracking, locking, mono colour, network fax model,
' notification, numbering and N-up. Values are stored as strings, so XmlSerializer writes them as
' plain text, and nested settings are held as child objects. Every class has a public
' parameterless constructor that fills defaults. Each also has a Copy that builds a fresh instance
' and duplicates child objects through their own Copy, and an Equals that checks fields in order
' and stops at the first mismatch. Most classes also offer SetDefault, which resets the existing
' instance. Three flag fields have an XmlIgnore Boolean view that converts to and from the stored
' string with CBool and CStr, so only the text form reaches the XML.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter


#Region "CImageAdjust"
    ''' <summary>
    ''' CImageAdjust holds image-quality settings as strings, and XmlType renames the serialized
    ''' type to "ImageAdjust". The setters do not check the ranges given in the remarks, so any text
    ''' can be stored, and it is written to the XML unchanged.
    ''' </summary>
    <XmlType("ImageAdjust")> _
    Public Class CImageAdjust

#Region "Const定義"

        ''' <summary>
        ''' Density values run from "-9" to "9" in steps of one: the D constants are the negative
        ''' side, N is zero and the L constants the positive side. They are plain strings, so a
        ''' comparison against Density uses the text; "+1" or "01" would not match Density_L1.
        ''' </summary>
        Public Const Density_D9 As String = "-9"
        Public Const Density_D8 As String = "-8"
        Public Const Density_D7 As String = "-7"
        Public Const Density_D6 As String = "-6"
        Public Const Density_D5 As String = "-5"
        Public Const Density_D4 As String = "-4"
        Public Const Density_D3 As String = "-3"
        Public Const Density_D2 As String = "-2"
        Public Const Density_D1 As String = "-1"
        ''' <summary>
        ''' Density_N is "0", the value the constructor and SetDefault give Density.
        ''' </summary>
        Public Const Density_N As String = "0"
        Public Const Density_L1 As String = "1"
        Public Const Density_L2 As String = "2"
        Public Const Density_L3 As String = "3"
        Public Const Density_L4 As String = "4"
        Public Const Density_L5 As String = "5"
        Public Const Density_L6 As String = "6"
        Public Const Density_L7 As String = "7"
        Public Const Density_L8 As String = "8"
        Public Const Density_L9 As String = "9"

        ''' <summary>
        ''' Background density uses the same "-9" to "9" text as Density, but the names mark "-9" to
        ''' "-5" and "7" to "9" as Reserve and leave "-4" through "6" under D, N and L names.
        ''' Several constants across these groups share one string, so a stored value cannot show
        ''' which constant set it.
        ''' </summary>
        Public Const BackDensity_Reserve_M9 As String = "-9"
        Public Const BackDensity_Reserve_M8 As String = "-8"
        Public Const BackDensity_Reserve_M7 As String = "-7"
        Public Const BackDensity_Reserve_M6 As String = "-6"
        Public Const BackDensity_Reserve_M5 As String = "-5"
        Public Const BackDensity_D4 As String = "-4"
        Public Const BackDensity_D3 As String = "-3"
        Public Const BackDensity_D2 As String = "-2"
        Public Const BackDensity_D1 As String = "-1"
        ''' <summary>
        ''' BackDensity_N matches the "0" that the constructor and SetDefault put in
        ''' BackGroundDensity.
        ''' </summary>
        Public Const BackDensity_N As String = "0"
        Public Const BackDensity_L1 As String = "1"
        Public Const BackDensity_L2 As String = "2"
        Public Const BackDensity_L3 As String = "3"
        Public Const BackDensity_L4 As String = "4"
        Public Const BackDensity_L5 As String = "5"
        Public Const BackDensity_L6 As String = "6"
        Public Const BackDensity_Reserve_P7 As String = "7"
        Public Const BackDensity_Reserve_P8 As String = "8"
        Public Const BackDensity_Reserve_P9 As String = "9"

        ''' <summary>
        ''' Brightness constants cover "-9" to "9", with M for the negative side and P for the
        ''' positive side; Brightness_0 equals the constructor's "0" default.
        ''' </summary>
        Public Const Brightness_M9 As String = "-9"
        Public Const Brightness_M8 As String = "-8"
        Public Const Brightness_M7 As String = "-7"
        Public Const Brightness_M6 As String = "-6"
        Public Const Brightness_M5 As String = "-5"
        Public Const Brightness_M4 As String = "-4"
        Public Const Brightness_M3 As String = "-3"
        Public Const Brightness_M2 As String = "-2"
        Public Const Brightness_M1 As String = "-1"
        Public Const Brightness_0 As String = "0"
        Public Const Brightness_P1 As String = "1"
        Public Const Brightness_P2 As String = "2"
        Public Const Brightness_P3 As String = "3"
        Public Const Brightness_P4 As String = "4"
        Public Const Brightness_P5 As String = "5"
        Public Const Brightness_P6 As String = "6"
        Public Const Brightness_P7 As String = "7"
        Public Const Brightness_P8 As String = "8"
        Public Const Brightness_P9 As String = "9"

        ''' <summary>
        ''' These are the two values the GroundAdjustmentMode remarks list; the constructor and
        ''' SetDefault both choose BACKGROUNDREMOVAL.
        ''' </summary>
        Public Const GROUNDADJUSTMENTMODE_BACKGROUNDREMOVAL As String = "BackgroundRemoval"
        Public Const GROUNDADJUSTMENTMODE_COLORGROUNDREMOVAL As String = "ColorGroundRemoval"

#End Region

        ''' <summary>
        ''' AutoExpo is kept as text so that it serializes as a string; IsAutoExpo reads and writes
        ''' this same field as a Boolean, so the two properties never disagree.
        ''' </summary>
        Private myAutoExpo As String
        Private myBrightness As String
        ''' <summary>
        ''' Contrast, Saturation and the Red, Green and Blue settings have narrower ranges in their
        ''' remarks than Brightness, but they are stored the same way and are not validated.
        ''' </summary>
        Private myContrast As String
        Private mySaturation As String
        Private myRed As String
        Private myGreen As String
        Private myBlue As String
        Private myHue As String
        Private myDensity As String
        ''' <summary>
        ''' The remarks give MonochromeDensity the -4 to 4 range, separate from Density.
        ''' </summary>
        Private myMonochromeDensity As String
        Private myGroundAdjustmentMode As String
        ''' <summary>
        ''' The remarks give BackGroundDensity a -9 to 9 range, although the BackDensity constant
        ''' names mark both ends as Reserve.
        ''' </summary>
        Private myBackGroundDensity As String
        Private mySharpness As String
        ''' <summary>
        ''' This is the only child object in CImageAdjust. Copy, Equals and SetDefault each call
        ''' into CBalance, so that type must supply matching Copy, Equals and SetDefault members,
        ''' and this field must not be Nothing when they run.
        ''' </summary>
        Private myBalance As CBalance
        ''' <summary>
        ''' The CreateMode remarks list Tone and OnePointGradation, and the default is "Tone".
        ''' </summary>
        Private myCreateMode As String

        ''' <summary>
        ''' 自動露出
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>true false</remarks>
        Public Property AutoExpo() As String
            Get
                Return Me.myAutoExpo
            End Get
            Set(ByVal value As String)
                Me.myAutoExpo = value
            End Set
        End Property

        ''' <summary>
        ''' 明るさ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-9 - 9</remarks>
        Public Property Brightness() As String
            Get
                Return Me.myBrightness
            End Get
            Set(ByVal value As String)
                Me.myBrightness = value
            End Set
        End Property

        ''' <summary>
        ''' コントラスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-4 - 4</remarks>
        Public Property Contrast() As String
            Get
                Return Me.myContrast
            End Get
            Set(ByVal value As String)
                Me.myContrast = value
            End Set
        End Property

        ''' <summary>
        ''' 彩度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-3 - 3</remarks>
        Public Property Saturation() As String
            Get
                Return Me.mySaturation
            End Get
            Set(ByVal value As String)
                Me.mySaturation = value
            End Set
        End Property

        ''' <summary>
        ''' レッド
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-3 - 3</remarks>
        Public Property Red() As String
            Get
                Return Me.myRed
            End Get
            Set(ByVal value As String)
                Me.myRed = value
            End Set
        End Property

        ''' <summary>
        ''' グリーン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-3 - 3</remarks>
        Public Property Green() As String
            Get
                Return Me.myGreen
            End Get
            Set(ByVal value As String)
                Me.myGreen = value
            End Set
        End Property

        ''' <summary>
        ''' ブルー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-3 - 3</remarks>
        Public Property Blue() As String
            Get
                Return Me.myBlue
            End Get
            Set(ByVal value As String)
                Me.myBlue = value
            End Set
        End Property

        ''' <summary>
        ''' 色相
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-9 - 9</remarks>
        Public Property Hue() As String
            Get
                Return Me.myHue
            End Get
            Set(ByVal value As String)
                Me.myHue = value
            End Set
        End Property

        ''' <summary>
        ''' 画像の濃淡
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-9 - 9</remarks>
        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal value As String)
                Me.myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' コントラスト(モノクロモード)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-4 - 4</remarks>
        Public Property MonochromeDensity() As String
            Get
                Return Me.myMonochromeDensity
            End Get
            Set(ByVal value As String)
                Me.myMonochromeDensity = value
            End Set
        End Property

        ''' <summary>
        ''' 下地処理
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>BackgroundRemoval ColorGroundRemoval</remarks>
        Public Property GroundAdjustmentMode() As String
            Get
                Return Me.myGroundAdjustmentMode
            End Get
            Set(ByVal value As String)
                Me.myGroundAdjustmentMode = value
            End Set
        End Property

        ''' <summary>
        ''' 白地抑制
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-9 - 9</remarks>
        Public Property BackGroundDensity() As String
            Get
                Return Me.myBackGroundDensity
            End Get
            Set(ByVal value As String)
                Me.myBackGroundDensity = value
            End Set
        End Property

        ''' <summary>
        ''' シャープネス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>-3 - 3</remarks>
        Public Property Sharpness() As String
            Get
                Return Me.mySharpness
            End Get
            Set(ByVal value As String)
                Me.mySharpness = value
            End Set
        End Property

        ''' <summary>
        ''' Copy, Equals and SetDefault each call a member on the object held here, so it has to be
        ''' non-Nothing before any of them is used.
        ''' </summary>
        Public Property Balance() As CBalance
            Get
                Return Me.myBalance
            End Get
            Set(ByVal value As CBalance)
                Me.myBalance = value
            End Set
        End Property

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Tone OnePointGradation</remarks>
        Public Property CreateMode() As String
            Get
                Return Me.myCreateMode
            End Get
            Set(ByVal value As String)
                Me.myCreateMode = value
            End Set
        End Property

        ''' <summary>
        ''' Fills every field with its default: the numeric settings get "0", AutoExpo gets "False"
        ''' from CStr(False), and Balance gets a fresh CBalance. XmlSerializer needs this public
        ''' parameterless constructor to rebuild the object, and it then overwrites whichever
        ''' properties appear in the XML.
        ''' </summary>
        Public Sub New()
            ' CStr(False) yields "False", the same text the IsAutoExpo setter writes, so
            ' IsAutoExpo reads back False on a new instance.
            myAutoExpo = CStr(False)
            myBrightness = "0"
            myContrast = "0"
            mySaturation = "0"
            myRed = "0"
            myGreen = "0"
            myBlue = "0"
            myHue = "0"
            myDensity = "0"
            myMonochromeDensity = "0"
            ' The constant is used instead of a literal so the default stays equal to the value
            ' callers compare against.
            myGroundAdjustmentMode = GROUNDADJUSTMENTMODE_BACKGROUNDREMOVAL
            myBackGroundDensity = "0"
            mySharpness = "0"

            ' Creating the CBalance here means a new CImageAdjust can be copied, compared or reset
            ' at once without setting Balance first.
            myBalance = New CBalance
            myCreateMode = "Tone"
        End Sub

        ''' <summary>
        ''' Makes an independent copy. Strings are immutable, so sharing them is harmless, while
        ''' Balance is duplicated through CBalance.Copy so that later edits to one instance's
        ''' balance do not reach the other. The new instance's constructor first creates its own
        ''' CBalance, which is then replaced.
        ''' </summary>
        Public Function Copy() As CImageAdjust
            Dim objImageAdjust As New CImageAdjust()

            With objImageAdjust
                .AutoExpo = Me.AutoExpo
                .Brightness = Me.Brightness
                .Contrast = Me.Contrast
                .Saturation = Me.Saturation
                .Red = Me.Red
                .Green = Me.Green
                .Blue = Me.Blue
                .Hue = Me.Hue
                .Density = Me.Density
                .MonochromeDensity = Me.MonochromeDensity
                .GroundAdjustmentMode = Me.GroundAdjustmentMode
                .BackGroundDensity = Me.BackGroundDensity
                .Sharpness = Me.Sharpness
                ' This throws NullReferenceException if Balance is Nothing on this instance.
                .Balance = Me.Balance.Copy
                .CreateMode = Me.CreateMode
            End With

            Return objImageAdjust
        End Function

        ''' <summary>
        ''' Compares fields in declaration order and returns False at the first difference. String
        ''' fields use String.Equals, which is ordinal and case-sensitive, so "0" and "00" differ. A
        ''' Nothing field on this instance, or a Nothing argument, raises NullReferenceException. A
        ''' Nothing string on the argument's side just compares unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CImageAdjust) As Boolean
            With objInfo
                ' AutoExpo is compared through IsAutoExpo instead of as text. For example, "True"
                ' here and "true" in objInfo both parse to True, so this test passes, but an empty
                ' string on either side makes CBool throw InvalidCastException.
                If IsAutoExpo.Equals(.IsAutoExpo) = False Then Return False
                If Brightness.Equals(.Brightness) = False Then Return False
                If Contrast.Equals(.Contrast) = False Then Return False
                If Saturation.Equals(.Saturation) = False Then Return False
                If Red.Equals(.Red) = False Then Return False
                If Green.Equals(.Green) = False Then Return False
                If Blue.Equals(.Blue) = False Then Return False
                If Hue.Equals(.Hue) = False Then Return False
                If Density.Equals(.Density) = False Then Return False
                If MonochromeDensity.Equals(.MonochromeDensity) = False Then Return False
                If GroundAdjustmentMode.Equals(.GroundAdjustmentMode) = False Then Return False
                If BackGroundDensity.Equals(.BackGroundDensity) = False Then Return False
                If Sharpness.Equals(.Sharpness) = False Then Return False
                ' Whether two balances match is decided entirely by CBalance.Equals.
                If Balance.Equals(.Balance) = False Then Return False
                If CreateMode.Equals(.CreateMode) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets to the same values as the constructor, but in place on this instance.
            myAutoExpo = CStr(False)
            myBrightness = "0"
            myContrast = "0"
            mySaturation = "0"
            myRed = "0"
            myGreen = "0"
            myBlue = "0"
            myHue = "0"
            myDensity = "0"
            myMonochromeDensity = "0"
            myGroundAdjustmentMode = GROUNDADJUSTMENTMODE_BACKGROUNDREMOVAL
            myBackGroundDensity = "0"
            mySharpness = "0"

            ' The existing CBalance is reset through its own SetDefault instead of being replaced,
            ' so any reference to it held elsewhere stays attached to this object.
            myBalance.SetDefault()
            myCreateMode = "Tone"
        End Sub


#Region " XmlIgnoreとの組合せのProperty "

        ''' <summary>
        ''' 自動露出
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoExpo() As Boolean
            Get
                ' CBool parses text such as "True" or "false"; text it cannot convert, including
                ' "", throws InvalidCastException.
                Return CBool(Me.myAutoExpo)
            End Get

            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", so after this setter AutoExpo holds
                ' one of those two strings. XmlIgnore keeps this property out of the XML, which
                ' leaves AutoExpo as the only serialized form.
                Me.myAutoExpo = CStr(Value)
            End Set
        End Property

#End Region

    End Class
#End Region


#Region "CImagePrintPositionInfo"
    ''' <summary>
    ''' CImagePrintPositionInfo groups four layout settings, each a child object created in the
    ''' constructor. Its XmlType sets only a namespace, so the serialized type name stays the class
    ''' name.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.Address.Parameter")> _
    Public Class CImagePrintPositionInfo
        ''' <summary>
        ''' Copy and Equals call members on each of these four objects, so none of them may be
        ''' Nothing.
        ''' </summary>
        Private myNup As CNup
        Private myBookletMode As CBookletMode
        Private myImageTrimming As CImageTrimming
        Private myRepeat As CRepeat


        Public Property Nup() As CNup
            Get
                Return Me.myNup
            End Get
            Set(ByVal Value As CNup)
                Me.myNup = Value
            End Set
        End Property

        Public Property BookletMode() As CBookletMode
            Get
                Return Me.myBookletMode
            End Get
            Set(ByVal value As CBookletMode)
                Me.myBookletMode = value
            End Set
        End Property

        Public Property ImageTrimming() As CImageTrimming
            Get
                Return Me.myImageTrimming
            End Get
            Set(ByVal Value As CImageTrimming)
                Me.myImageTrimming = Value
            End Set
        End Property

        Public Property Repeat() As CRepeat
            Get
                Return Me.myRepeat
            End Get
            Set(ByVal value As CRepeat)
                Me.myRepeat = value
            End Set
        End Property


        ''' <summary>
        ''' Creating all four children up front lets Copy and Equals call straight into them with no
        ''' Nothing checks. The class has no SetDefault, so a new instance is the way to get these
        ''' defaults.
        ''' </summary>
        Public Sub New()
            Me.myNup = New CNup
            Me.myBookletMode = New CBookletMode
            Me.myImageTrimming = New CImageTrimming
            Me.myRepeat = New CRepeat
        End Sub

        ''' <summary>
        ''' Deep-copies by calling Copy on each of the four child objects; if any one is Nothing,
        ''' this throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CImagePrintPositionInfo
            Dim objImagePrintPositionInfo As New CImagePrintPositionInfo
            With objImagePrintPositionInfo
                .Nup = Me.Nup.Copy
                .BookletMode = Me.BookletMode.Copy
                .ImageTrimming = Me.ImageTrimming.Copy
                .Repeat = Me.Repeat.Copy
            End With

            Return objImagePrintPositionInfo
        End Function

#Region " Equals "

        ''' <summary>
        ''' Delegates to each child type's Equals in the order Nup, BookletMode, ImageTrimming,
        ''' Repeat, and stops at the first mismatch. Overloads adds this typed version beside
        ''' Object.Equals(Object), which still compares references, so the argument's static type
        ''' has to be CImagePrintPositionInfo to reach this content comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CImagePrintPositionInfo) As Boolean
            With objInfo
                If Not Me.Nup.Equals(.Nup) Then Return False
                If Not Me.BookletMode.Equals(.BookletMode) Then Return False
                If Not Me.ImageTrimming.Equals(.ImageTrimming) Then Return False
                If Not Me.Repeat.Equals(.Repeat) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
#End Region


#Region "CImageTrimming"
    ''' <summary>
    ''' CImageTrimming stores two strings. The constructor gives "" rather than Nothing, so Copy and
    ''' Equals can call String members without checking for Nothing.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.Address.Parameter")> _
    Public Class CImageTrimming
        Private myEnable As String
        Private myMode As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property


        Public Sub New()
            Me.myEnable = ""
            Me.myMode = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the two references yields an independent object.
        ''' </summary>
        Public Function Copy() As CImageTrimming
            Dim objImageTrimming As New CImageTrimming

            With objImageTrimming
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With

            Return objImageTrimming
        End Function

#Region " Equals "
        ''' <summary>
        ''' Compares Enable and then Mode, ordinally and case-sensitively. Nothing in either field
        ''' on this instance throws, while Nothing on the argument's side just compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CImageTrimming) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
#End Region


#Region "CInOutSide"
    ''' <summary>
    ''' CInOutSide holds an enable value and a side, both as text with no Boolean view, and XmlType
    ''' names the serialized type "InOutSide".
    ''' </summary>
    <XmlType("InOutSide")> _
    Public Class CInOutSide
        Private myEnable As String
        Private mySide As String

        ''' <summary>
        ''' Profile機能 の有効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Side() As String
            Get
                Return Me.mySide
            End Get
            Set(ByVal Value As String)
                Me.mySide = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start empty, the same values SetDefault restores.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.mySide = ""
        End Sub

        Public Function Copy() As CInOutSide
            Dim objInOutSide As New CInOutSide
            With objInOutSide
                .Enable = Me.Enable
                .Side = Me.Side
            End With

            Return objInOutSide
        End Function

#Region " Equals "

        ''' <summary>
        ''' Uses the same two-field ordinal comparison as the other small classes. Enable values ""
        ''' and "False" differ here because no Boolean parsing is done.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInOutSide) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Side.Equals(.Side) Then Return False
            End With
            Return True
        End Function

#End Region


        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Matches the constructor's values, so an instance after SetDefault is Equal to a new
            ' one.
            myEnable = ""
            mySide = ""
        End Sub

    End Class
#End Region


#Region "CIPAddressFaxMode"

    ''' <summary>
    ''' CIPAddressFaxMode holds a host and port pair as text. The port is never parsed, so
    ''' non-numeric text is stored and compared as it is.
    ''' </summary>
    <XmlType("IPAddressFaxMode")> _
    Public Class CIPAddressFaxMode
        Private myHost As String
        Private myPortNo As String


        Public Property Host() As String
            Get
                Return Me.myHost
            End Get
            Set(ByVal Value As String)
                Me.myHost = Value
            End Set
        End Property


        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property


        ''' <summary>
        ''' The constructor leaves PortNo empty while SetDefault sets "25", so a new instance and
        ''' one reset with SetDefault are not Equal. Code that needs the "25" value has to call
        ''' SetDefault after construction.
        ''' </summary>
        Public Sub New()
            Me.myHost = ""
            Me.myPortNo = ""
        End Sub

        Public Function Copy() As CIPAddressFaxMode
            Dim objIPAddressFaxMode As New CIPAddressFaxMode()

            With objIPAddressFaxMode
                .Host = Me.Host
                .PortNo = Me.PortNo
            End With

            Return objIPAddressFaxMode
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressFaxMode) As Boolean
            ' Compares Host and then PortNo ordinally; "25" and " 25" differ.
            With objInfo
                If Not Me.Host.Equals(.Host) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myHost = ""
            ' This is the only place in the class that gives PortNo a non-empty value.
            Me.myPortNo = "25"
        End Sub

        ''' <summary>
        ''' 一意のキーを取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Builds a lookup key from Host and PortNo, each followed by CRLF. For example, Host
            ' "fax1" with PortNo "25" gives "fax1", CRLF, "25", CRLF. The separator keeps Host
            ' "a1" with PortNo "0" apart from Host "a" with PortNo "10", as long as Host itself
            ' contains no CRLF.
            Dim sb As New StringBuilder()

            ' StringBuilder.Append with a Nothing string appends nothing, so a Nothing Host
            ' produces the same key as an empty one.
            sb.Append(Me.myHost)
            sb.Append(ControlChars.CrLf)
            sb.Append(Me.myPortNo)
            sb.Append(ControlChars.CrLf)

            Return sb.ToString()
        End Function

    End Class
#End Region


#Region "CJobCommonConfiguration"

    ''' <summary>
    ''' CJobCommonConfiguration bundles the job, colour and image-adjust settings. Its Copy, Equals
    ''' and SetDefault forward to the three parts in the same order: JobInfo, then ColorInfo, then
    ''' ImageAdjust.
    ''' </summary>
    <XmlType("JobCommonConfiguration")> _
    Public Class CJobCommonConfiguration

        Private myJobInfo As CJobInfo
        Private myColorInfo As CColorInfo
        Private myImageAdjust As CImageAdjust

        ''' <summary>
        ''' [ Optional ] Job情報設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobInfo() As CJobInfo
            Get
                Return Me.myJobInfo
            End Get
            Set(ByVal Value As CJobInfo)
                Me.myJobInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] カラー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorInfo() As CColorInfo
            Get
                Return Me.myColorInfo
            End Get
            Set(ByVal Value As CColorInfo)
                Me.myColorInfo = Value
            End Set
        End Property

        Public Property ImageAdjust() As CImageAdjust
            Get
                Return Me.myImageAdjust
            End Get
            Set(ByVal value As CImageAdjust)
                Me.myImageAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three parts are created here, so a fresh configuration is already fully
            ' defaulted and each forwarding method has an object to call.
            myJobInfo = New CJobInfo()
            myColorInfo = New CColorInfo()
            myImageAdjust = New CImageAdjust()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobCommonConfiguration
            ' Each part is replaced by its own Copy, so the new configuration shares none of the
            ' three objects with this one.
            Dim objJobCommonConfiguration As New CJobCommonConfiguration()

            With objJobCommonConfiguration
                .JobInfo = Me.JobInfo.Copy()
                .ColorInfo = Me.ColorInfo.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
            End With

            Return objJobCommonConfiguration
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobCommonConfiguration) As Boolean
            ' The first part that differs ends the check. ImageAdjust.Equals compares AutoExpo as
            ' a Boolean, so this call can throw if either side's AutoExpo holds text that CBool
            ' cannot parse.
            With objInfo
                If Not Me.JobInfo.Equals(.JobInfo) Then Return False
                If Not Me.ColorInfo.Equals(.ColorInfo) Then Return False
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()

            ' Each part is reset in place rather than replaced, so objects obtained earlier from
            ' JobInfo, ColorInfo or ImageAdjust remain the ones this configuration uses.
            myJobInfo.SetDefault()
            myColorInfo.SetDefault()
            myImageAdjust.SetDefault()
        End Sub
    End Class
#End Region


#Region "CJobInfo"
    ''' <summary>
    ''' CJobInfo carries per-job settings. Most are strings, plus four child objects for box
    ''' attributes, box job IDs, tracking and job locking.
    ''' </summary>
    <XmlType("JobInfo")> _
    Public Class CJobInfo
        '
        ' Job Type
        ' Copy, Scan, Numbering, Hold, Print, StoredPrint, SendFAX, StoredFAXTX,
        ' StoredFAXRX, Inbound, StoredIB
        '
        Private myJobType As String
        Private myJobName As String
        ''' <summary>
        ''' BoxID defaults to "0" rather than "", unlike JobName and Password.
        ''' </summary>
        Private myBoxID As String
        Private myBoxAttribute As CBoxAttribute
        Private myPassword As String
        Private myBoxJobIDList As CBoxJobIDList
        ''' <summary>
        ''' ProofPrint holds text, with IsProofPrint as its Boolean view over the same field.
        ''' </summary>
        Private myProofPrint As String
        Private myTrackInfo As CJobTrackInfo
        Private myLockJobInfo As CLockJobInfo

        ''' <summary>
        ''' [ Optional ] JobType
        ''' Copy, Scan, Numbering, Hold, Print, StoredPrint, SendFAX, StoredFAXTX,
        ''' StoredFAXRX, Inbound, StoredINbound, StoredDSend, BoxFAXTX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobType() As String
            Get
                Return Me.myJobType
            End Get
            Set(ByVal Value As String)
                Me.myJobType = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ]ジョブ名
        ''' (Quiet または IC1600 以外)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobName() As String
            Get
                Return Me.myJobName
            End Get
            Set(ByVal Value As String)
                Me.myJobName = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] 保存先のBOXID
        ''' (777 のみ)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return Me.myBoxID
            End Get
            Set(ByVal Value As String)
                Me.myBoxID = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] BOXアトリビュート設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return Me.myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                Me.myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ]Box Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] BoxJobIDListを設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxJobIDList() As CBoxJobIDList
            Get
                Return Me.myBoxJobIDList
            End Get
            Set(ByVal Value As CBoxJobIDList)
                Me.myBoxJobIDList = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] プルーフ出力可否
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProofPrint() As String
            Get
                Return Me.myProofPrint
            End Get
            Set(ByVal Value As String)
                Me.myProofPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' [Optional] 課金管理情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackInfo() As CJobTrackInfo
            Get
                Return Me.myTrackInfo
            End Get
            Set(ByVal Value As CJobTrackInfo)
                Me.myTrackInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] ジョブロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockJobInfo() As CLockJobInfo
            Get
                Return Me.myLockJobInfo
            End Get
            Set(ByVal Value As CLockJobInfo)
                Me.myLockJobInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Sets the defaults: JobType "Copy", BoxID "0", ProofPrint "False" from CStr(False),
            ' an empty name and password, and new child objects so that Copy, Equals and
            ' SetDefault can call into them.
            myJobType = "Copy"
            myJobName = ""
            myBoxID = "0"
            myBoxAttribute = New CBoxAttribute()
            myPassword = ""
            myBoxJobIDList = New CBoxJobIDList()
            myProofPrint = CStr(False)
            myTrackInfo = New CJobTrackInfo()
            myLockJobInfo = New CLockJobInfo()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobInfo
            ' Strings are copied by reference, and the four child objects are copied through their
            ' own Copy, so the result shares none of those child objects with this instance.
            Dim objJobInfo As New CJobInfo()

            With objJobInfo
                .JobType = Me.JobType
                .JobName = Me.JobName
                .BoxID = Me.BoxID
                .BoxAttribute = Me.BoxAttribute.Copy()
                .Password = Me.Password
                .BoxJobIDList = Me.BoxJobIDList.Copy()
                .ProofPrint = Me.ProofPrint
                .TrackInfo = Me.TrackInfo.Copy()
                .LockJobInfo = Me.LockJobInfo.Copy()
            End With

            Return objJobInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobInfo) As Boolean
            ' Unlike CImageAdjust and CNotificationMode, this method compares the ProofPrint flag
            ' as text and not through IsProofPrint, so "True" and "true" count as different.
            ' Fields are checked in declaration order, and the first mismatch returns False.
            With objInfo
                If Not Me.JobType.Equals(.JobType) Then Return False
                If Not Me.JobName.Equals(.JobName) Then Return False
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.BoxJobIDList.Equals(.BoxJobIDList) Then Return False
                If Not Me.ProofPrint.Equals(.ProofPrint) Then Return False
                If Not Me.TrackInfo.Equals(.TrackInfo) Then Return False
                If Not Me.LockJobInfo.Equals(.LockJobInfo) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Most members are reset in place.
            myJobType = "Copy"
            myJobName = ""
            myBoxID = "0"
            myBoxAttribute.SetDefault()
            myPassword = ""
            ' BoxJobIDList gets a new CBoxJobIDList, so a list reference taken before this call no
            ' longer belongs to this object afterwards.
            myBoxJobIDList = New CBoxJobIDList
            myProofPrint = CStr(False)
            myTrackInfo.SetDefault()
            myLockJobInfo.SetDefault()
        End Sub


#Region " XmlIgnoreとの組合せのProperty "

        ''' <summary>
        ''' [ Optional ] プルーフ出力可否
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsProofPrint() As Boolean
            Get
                ' CBool parses text such as "True" or "false"; text it cannot convert, including
                ' "", throws InvalidCastException.
                Return CBool(Me.myProofPrint)
            End Get

            Set(ByVal Value As Boolean)
                ' Stores "True" or "False"; the constructor and SetDefault use the same "False"
                ' text.
                Me.myProofPrint = CStr(Value)
            End Set
        End Property

#End Region

    End Class
#End Region


#Region "CJobNumber"
    ''' <summary>
    ''' CJobNumber wraps a single Enable string that starts empty. It has no SetDefault and no
    ''' Boolean view, so "" and "False" are distinct values.
    ''' </summary>
    <XmlType("JobNumber")> _
    Public Class CJobNumber

        Private myEnable As String

        ''' <summary>
        ''' [ Optional ] JobNumber(ID)
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myEnable = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobNumber
            Dim objJobNumber As New CJobNumber

            With objJobNumber
                .Enable = Me.Enable
            End With

            Return objJobNumber
        End Function


        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobNumber) As Boolean
            ' Compares the one field ordinally; a Nothing Enable on this instance throws.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

    End Class
#End Region


#Region "CJobTrackInfo"
    ''' <summary>
    ''' CJobTrackInfo stores a track name and password as plain strings, both empty by default.
    ''' CJobInfo owns one and copies, compares and resets it.
    ''' </summary>
    <XmlType("JobTrackInfo")> _
    Public Class CJobTrackInfo

        Private myTrackName As String
        Private myTrackPassword As String

        ''' <summary>
        ''' [ Optional ] Track名称
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal Value As String)
                Me.myTrackName = Value
            End Set
        End Property


        ''' <summary>
        ''' [ Optional ] Track認証パスワード
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackPassword() As String
            Get
                Return Me.myTrackPassword
            End Get
            Set(ByVal Value As String)
                Me.myTrackPassword = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myTrackName = ""
            Me.myTrackPassword = ""
        End Sub


        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobTrackInfo
            Dim objJobTrackInfo As New CJobTrackInfo()

            With objJobTrackInfo
                .TrackName = Me.TrackName
                .TrackPassword = Me.TrackPassword
            End With

            Return objJobTrackInfo
        End Function


        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobTrackInfo) As Boolean
            ' Compares the name and then the password, ordinally and case-sensitively.
            With objInfo
                If Not Me.TrackName.Equals(.TrackName) Then Return False
                If Not Me.TrackPassword.Equals(.TrackPassword) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Restores the constructor's values, so an instance after SetDefault is Equal to a new
            ' one.
            Me.myTrackName = ""
            Me.myTrackPassword = ""
        End Sub
    End Class
#End Region


#Region "CLockJobInfo"
    ''' <summary>
    ''' CLockJobInfo holds a job ID and a password as strings, empty by default. CJobInfo owns it in
    ''' the same way as CJobTrackInfo.
    ''' </summary>
    <XmlType("LockJobInfo")> _
    Public Class CLockJobInfo

        Private myLockJobID As String
        Private myLockPassword As String

        ''' <summary>
        ''' [ Optional ] ジョブID
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockJobID() As String
            Get
                Return Me.myLockJobID
            End Get
            Set(ByVal Value As String)
                Me.myLockJobID = Value
            End Set
        End Property


        ''' <summary>
        ''' [ Optional ] パスワード
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockPassword() As String
            Get
                Return Me.myLockPassword
            End Get
            Set(ByVal Value As String)
                Me.myLockPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myLockJobID = ""
            Me.myLockPassword = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLockJobInfo
            Dim objLockJobInfo As New CLockJobInfo()

            With objLockJobInfo
                .LockJobID = Me.LockJobID
                .LockPassword = Me.LockPassword
            End With

            Return objLockJobInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLockJobInfo) As Boolean
            ' Compares the ID first and then the password; either ordinal mismatch returns False.
            With objInfo
                If Not Me.LockJobID.Equals(.LockJobID) Then Return False
                If Not Me.LockPassword.Equals(.LockPassword) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myLockJobID = ""
            Me.myLockPassword = ""
        End Sub
    End Class
#End Region


#Region "CMonoColor"
    ''' <summary>
    ''' CMonoColor stores a mode and a colour as text. The remarks list Sight or Manual for Mode and
    ''' Red, Blue or Green for Color, but nothing enforces these values.
    ''' </summary>
    <XmlType("MonoColor")> _
    Public Class CMonoColor

        Private myMode As String
        Private myColor As String

        ''' <summary>
        ''' [ Optional ] Monoカラー指定
        ''' Sight Manual
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] Monoカラー色指定
        ''' Red Blue Green
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The defaults are "Sight" and "Red", and SetDefault repeats them exactly.
            Me.myMode = "Sight"
            Me.myColor = "Red"
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMonoColor
            Dim objMonoColor As New CMonoColor()

            With objMonoColor
                .Mode = Me.Mode
                .Color = Me.Color
            End With

            Return objMonoColor
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMonoColor) As Boolean
            With objInfo
                ' Comparison is case-sensitive, so "red" would not equal the default "Red".
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myMode = "Sight"
            Me.myColor = "Red"
        End Sub
    End Class
#End Region


#Region "CNetworkFaxMode"
    ''' <summary>
    ''' CNetworkFaxMode holds a single Model string, with constants for the two values its remarks
    ''' name.
    ''' </summary>
    <XmlType("NetworkFaxMode")> _
    Public Class CNetworkFaxMode
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        Private myModel As String

        ''' <summary>
        ''' Network FAX モード
        ''' "Monochrome" "Color"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return Me.myModel
            End Get
            Set(ByVal Value As String)
                Me.myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as Model_Monochrome, and SetDefault restores the same constant.
        ''' </summary>
        Public Sub New()
            myModel = Model_Monochrome
        End Sub

        Public Function Copy() As CNetworkFaxMode
            Dim objInfo As New CNetworkFaxMode

            With objInfo
                .Model = Me.Model
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxMode) As Boolean
            With objInfo
                ' Plain text comparison, so "color" would not equal Model_Color.
                If Not Me.Model.Equals(.Model) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myModel = Model_Monochrome
        End Sub
    End Class
#End Region


#Region "CNotificationMode"
    ''' <summary>
    ''' CNotificationMode pairs a notification flag, stored as text with an IsNotification Boolean
    ''' view, with a child CEmailMode.
    ''' </summary>
    <XmlType("NotificationMode")> _
    Public Class CNotificationMode

        Private myNotification As String
        Private myEmailMode As CEmailMode

        ''' <summary>
        ''' [ Optional ] Email通知(true false)
        ''' 指定なしの場合はfalse として動作する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Notification() As String
            Get
                Return Me.myNotification
            End Get
            Set(ByVal Value As String)
                Me.myNotification = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] Emailモード設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EmailMode() As CEmailMode
            Get
                Return Me.myEmailMode
            End Get
            Set(ByVal Value As CEmailMode)
                Me.myEmailMode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' "False" here matches what the IsNotification setter writes for False.
            Me.myNotification = CStr(False)
            Me.myEmailMode = New CEmailMode()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNotificationMode
            ' EmailMode is duplicated through its own Copy so the two instances do not share it.
            ' Notification is copied as text, so the copy keeps the exact spelling.
            Dim objInfo As New CNotificationMode()

            With objInfo
                .Notification = Me.Notification
                .EmailMode = Me.EmailMode.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNotificationMode) As Boolean
            With objInfo
                ' The flag is compared as a Boolean through IsNotification, so "True" and "true"
                ' match. Both sides must hold text that CBool accepts, and an empty string throws
                ' InvalidCastException here.
                If Not Me.IsNotification.Equals(.IsNotification) Then Return False
                If Not Me.EmailMode.Equals(.EmailMode) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Resets the flag to "False" and resets the existing CEmailMode in place rather than
            ' replacing it.
            Me.myNotification = CStr(False)
            Me.myEmailMode.SetDefault()
        End Sub

#Region " XmlIgnoreとの組合せのProperty "

        ''' <summary>
        ''' [ Optional ] Email通知(true false)
        ''' 指定なしの場合はfalse として動作する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNotification() As Boolean
            Get
                ' CBool parses text such as "True" or "false"; text it cannot convert, including
                ' "", throws InvalidCastException.
                Return CBool(Me.myNotification)
            End Get

            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", and XmlIgnore keeps this Boolean view out of the XML.
                Me.myNotification = CStr(Value)
            End Set
        End Property

#End Region

    End Class
#End Region


#Region "CNumbering"
    ''' <summary>
    ''' CNumbering holds six numbering settings as strings, all empty by default. It has no
    ''' SetDefault and no Boolean view, so each value is copied and compared exactly as text.
    ''' </summary>
    <XmlType("Numbering")> _
    Public Class CNumbering
        Private myEnable As String
        Private myOnly1stPage As String
        Private myStartDocument As String
        Private myType As String
        Private myDensity As String
        Private myColor As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Only1stPage() As String
            Get
                Return Me.myOnly1stPage
            End Get
            Set(ByVal Value As String)
                Me.myOnly1stPage = Value
            End Set
        End Property

        Public Property StartDocument() As String
            Get
                Return Me.myStartDocument
            End Get
            Set(ByVal Value As String)
                Me.myStartDocument = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on every field without a
        ''' check.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myOnly1stPage = ""
            Me.myStartDocument = ""
            Me.myType = ""
            Me.myDensity = ""
            Me.myColor = ""
        End Sub

        Public Function Copy() As CNumbering
            Dim objInfo As New CNumbering
            With objInfo
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .StartDocument = Me.StartDocument
                .Type = Me.Type
                .Density = Me.Density
                .Color = Me.Color
            End With
            Return objInfo
        End Function

#Region " Equals "
        ''' <summary>
        ''' Checks Enable, Only1stPage, StartDocument, Type, Density and Color in that order, and
        ''' returns False at the first ordinal mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNumbering) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Only1stPage.Equals(.Only1stPage) Then Return False
                If Not Me.StartDocument.Equals(.StartDocument) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Density.Equals(.Density) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
#End Region


#Region "CNup"
    ''' <summary>
    ''' CNup holds a mode and an order string, both empty by default. CImagePrintPositionInfo
    ''' creates, copies and compares it, and its XmlType sets only a namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.Address.Parameter")> _
    Public Class CNup
        Private myMode As String
        Private myNupModeOrder As String

        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property NupModeOrder() As String
            Get
                Return Me.myNupModeOrder
            End Get
            Set(ByVal Value As String)
                Me.myNupModeOrder = Value
            End Set
        End Property

        Public Sub New()
            Me.myMode = ""
            Me.myNupModeOrder = ""
        End Sub

        Public Function Copy() As CNup
            Dim objInfo As New CNup

            With objInfo
                .Mode = Me.Mode
                .NupModeOrder = Me.NupModeOrder
            End With
            Return objInfo
        End Function

#Region " Equals "
        ''' <summary>
        ''' Compares Mode and then NupModeOrder ordinally; a Nothing in either field on this
        ''' instance throws, while Nothing on the argument's side compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNup) As Boolean
            With objInfo
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.NupModeOrder.Equals(.NupModeOrder) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
#End Region


End Namespace
