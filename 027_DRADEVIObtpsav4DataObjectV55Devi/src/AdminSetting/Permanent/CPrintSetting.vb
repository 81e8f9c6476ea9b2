' Groups the general, PCL, PS, TIFF/XPS and USB print settings, the print password setting and one
' scanner direct print choice into a single serializable object. The Parameter namespace is
' imported so its types can be named without qualification. Copy and Equals cover all seven
' members in the same order, passing each nested setting to its own Copy and Equals.
' IsPswcDirectPrint is an XmlIgnore Boolean view over the PswcDirectPrint string, so only the
' string is written to XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CPrintSetting

#Region "Fields"

        ''' <summary>
        ''' The nested settings are created eagerly so that Copy and Equals, which call into them
        ''' without checks, work on a new instance. Setting any of them to Nothing makes those
        ''' methods throw.
        ''' </summary>
        Private myGeneralSetting As New CGeneralSetting
        Private myPclSetting As New CPclSetting
        Private myPsSetting As New CPsSetting
        Private myTiffSetting As New CTiffSetting
        Private myUsbPrint As New CUsbPrint
        ''' <summary>
        ''' Unlike the other members, this string starts empty rather than as On or Off, and
        ''' IsPswcDirectPrint reads that empty default as True.
        ''' </summary>
        Private myPswcDirectPrint As String = ""
        Private myDriverPasswordSetting As New CDriverPasswordSetting

#End Region

#Region "Prototype"

        ''' <summary>
        ''' プリント設定[一般]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント設定[PCL]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As CPclSetting)
                myPclSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント設定[PS]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As CPsSetting)
                myPsSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント設定[TIFF/XPS]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント設定[USB]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナーダイレクト印刷[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントパスワード設定[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property

#End Region

#Region "Function"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Do Nothing
        End Sub
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CPrintSettingのコピーオブジェクト</returns>
        ''' <remarks>CPrintSettingのコピーオブジェクトを生成</remarks>
        Public Function Copy() As CPrintSetting
            ' Copy builds a fresh instance and replaces each default nested object with whatever
            ' that object's own Copy returns. The direct print string is assigned as it is.
            Dim objCopy As New CPrintSetting
            With objCopy
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy

            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">CPrintSettingオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks>CPrintSettingオブジェクト同士の内容を比較</remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo and every member on both sides must be non-Nothing, because each comparison
            ' calls Equals without a check, and the first mismatch returns False. PswcDirectPrint
            ' is compared ordinally, so "On" and "" differ here even though IsPswcDirectPrint
            ' reports True for both.
            With objInfo
                'プリント設定[一般]の比較
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False
                'プリント設定[PCL]の比較
                If Not Me.PclSetting.Equals(.PclSetting) Then Return False
                'プリント設定[PS]の比較
                If Not Me.PsSetting.Equals(.PsSetting) Then Return False
                'プリント設定[TIFF/XPS]の比較
                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False
                'プリント設定[USB]の比較
                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False
                'スキャナーダイレクト印刷[選択値]の比較
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False
                'プリントパスワード設定[選択値]の比較
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False

            End With
            '全項目が一致する場合はTrueを戻す
            Return True
        End Function
#End Region

#Region "Property"
        ''' <summary>
        ''' PswcDirectPrint切替用プロパティー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact string Off gives False. Everything else gives True, including the
                ' initial empty string, Nothing (which the VB string = operator treats as empty)
                ' and "on". Unlike the CPower views, this getter never rewrites the field.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes On or Off, replacing whatever string was held, including the
                ' empty default.
                If Value Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
