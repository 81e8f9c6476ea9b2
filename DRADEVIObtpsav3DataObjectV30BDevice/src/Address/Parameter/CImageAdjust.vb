' Holds image adjustment settings as strings, plus a nested CBalance. The strings cover auto
' exposure, brightness, contrast, saturation, red, green, blue, hue, density, monochrome density,
' ground adjustment mode, background density, sharpness and create mode. The constants list text
' values, but no setter checks that a stored value is one of them. The constructor and SetDefault
' assign the same defaults, with "0" for every level. SetDefault, however, resets the existing
' CBalance, while the constructor creates a new one. Copy and Equals go through all fifteen
' properties; AutoExpo is also exposed as the XML-ignored Boolean IsAutoExpo.
Option Strict On
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CImageAdjust

    #Region "Const定義"

        ''' <summary>
        ''' Density levels from -9 to 9 as the exact text stored; D names are negative, L names
        ''' positive and N is zero.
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
        ''' Background density covers the same -9 to 9 text. Names with Reserve mark -9 to -5 and 7
        ''' to 9; -4 to 6 have plain names.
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
        ''' Brightness text from -9 to 9, with M for minus and P for plus.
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
        ''' Text values for GroundAdjustmentMode; the first one is the default set by the
        ''' constructor and SetDefault.
        ''' </summary>
        Public Const GROUNDADJUSTMENTMODE_BACKGROUNDREMOVAL As String = "BackgroundRemoval"
        Public Const GROUNDADJUSTMENTMODE_COLORGROUNDREMOVAL As String = "ColorGroundRemoval"

    #End Region

        ''' <summary>
        ''' Every field except myBalance is a string. The constructor assigns each one, so none
        ''' starts as Nothing.
        ''' </summary>
        Private myAutoExpo As String
        Private myBrightness As String
        Private myContrast As String
        Private mySaturation As String
        Private myRed As String
        Private myGreen As String
        Private myBlue As String
        Private myHue As String
        Private myDensity As String
        Private myMonochromeDensity As String
        Private myGroundAdjustmentMode As String
        Private myBackGroundDensity As String
        Private mySharpness As String
        ''' <summary>
        ''' The only reference-type field. Copy replaces it with CBalance.Copy's result, while
        ''' SetDefault changes it in place.
        ''' </summary>
        Private myBalance As CBalance
        ''' <summary>
        ''' No constant is declared for this field, so the "Tone" literal in the constructor and
        ''' SetDefault is the only definition of its default.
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
                ' Must stay text that CBool accepts, because IsAutoExpo and Equals convert it.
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
                ' Stored as given; the range in the remark is not enforced here or in any other
                ' setter.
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
                ' Meant to be one of the GROUNDADJUSTMENTMODE constants; Equals compares it
                ' case-sensitively.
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
        ''' Assigns the same values as SetDefault; keep the two lists in step when a default
        ''' changes.
        ''' </summary>
        Public Sub New()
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

            ' Created here so that Balance is not Nothing on a new object; Copy, Equals and
            ' SetDefault all use it.
            myBalance = New CBalance
            myCreateMode = "Tone"
        End Sub

        Public Function Copy() As CImageAdjust
            ' The new object's constructor defaults are overwritten field by field, and its fresh
            ' CBalance is replaced with Balance.Copy.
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
                ' The copy receives CBalance.Copy's result rather than sharing this reference.
                .Balance = Me.Balance.Copy
                .CreateMode = Me.CreateMode
            End With

            Return objImageAdjust
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Levels are compared as exact text, so "0" and "00", or "1"
        ''' and "+1", count as different. CHorizontal, by contrast, compares numeric text by value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CImageAdjust) As Boolean
            With objInfo
                ' Auto exposure is compared as a Boolean, so "True" and "true" match. A value
                ' CBool cannot read raises InvalidCastException.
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
                ' Compared through CBalance.Equals.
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

            ' Resets the existing CBalance in place. A CBalance shared with another object changes
            ' there too, and a Balance set to Nothing raises NullReferenceException.
            myBalance.SetDefault()
            ' Same literal as in the constructor.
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
                ' CBool accepts "True" or "False" in any letter case, and numeric text; other
                ' text, such as "", raises InvalidCastException.
                Return CBool(Me.myAutoExpo)
            End Get

            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the text CStr gives for a Boolean, which the getter
                ' can read back.
                Me.myAutoExpo = CStr(Value)
            End Set
        End Property

    #End Region

    End Class
End Namespace
