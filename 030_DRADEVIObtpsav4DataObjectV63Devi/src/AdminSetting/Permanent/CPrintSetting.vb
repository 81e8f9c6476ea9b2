' Groups the printer settings: six nested settings objects and one PSWC direct print string,
' serialized by XmlSerializer under default element names. Copy creates a fresh instance and fills
' every property, duplicating nested objects through their own Copy. Equals compares the same
' seven properties in the same order and stops at the first difference. IsPswcDirectPrint is left
' out of the XML and gives a Boolean view of the same backing string as PswcDirectPrint.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary> プリント設定クラス </summary>
    ''' <remarks></remarks>
    Public Class CPrintSetting

#Region "Field"
        ''' <summary>イニシャル設定 </summary>
        Private myGeneralSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CGeneralSetting
        ''' <summary>PCL設定 </summary>
        Private myPclSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPclSetting
        ''' <summary> PS設定 </summary>
        Private myPsSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPsSetting
        ''' <summary>TIFF設定 </summary>
        Private myTiffSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CTiffSetting
        ''' <summary> USB直接印刷設定 </summary>
        Private myUsbPrint As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CUsbPrint
        ''' <summary> PSWC直接印刷設定 </summary>
        Private myPswcDirectPrint As String = ""
        ''' <summary>ドライバーパスワード設定 </summary>
        Private myDriverPasswordSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting
#End Region

#Region "Property"
        ''' <summary>イニシャル設定を取得、設定します</summary>
        ''' <value>CGeneralSetting</value>
        ''' <returns>CGeneralSetting</returns>
        ''' <remarks></remarks>
        Public Property GeneralSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CGeneralSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CGeneralSetting)
                ' Stores the reference as given, so caller and object share it. A Nothing value
                ' makes Copy and Equals throw when they reach GeneralSetting.
                myGeneralSetting = Value
            End Set
            Get
                Return myGeneralSetting
            End Get
        End Property
        ''' <summary>PCL設定を取得、設定します</summary>
        ''' <value>CPclSetting</value>
        ''' <returns>CPclSetting</returns>
        ''' <remarks></remarks>
        Public Property PclSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPclSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPclSetting)
                myPclSetting = Value
            End Set
            Get
                Return myPclSetting
            End Get
        End Property
        ''' <summary>PS設定を取得、設定します</summary>
        ''' <value>CPsSetting</value>
        ''' <returns>CPsSetting</returns>
        ''' <remarks></remarks>
        Public Property PsSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPsSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPsSetting)
                myPsSetting = Value
            End Set
            Get
                Return myPsSetting
            End Get
        End Property

        ''' <summary>TIFF設定を取得、設定します</summary>
        ''' <value>CTiffSetting</value>
        ''' <returns>CTiffSetting</returns>
        ''' <remarks></remarks>
        Public Property TiffSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CTiffSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
            Get
                Return myTiffSetting
            End Get
        End Property

        ''' <summary>USB直接印刷設定を取得、設定します</summary>
        ''' <value>CUsbPrint</value>
        ''' <returns>CUsbPrint</returns>
        ''' <remarks></remarks>
        Public Property UsbPrint() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CUsbPrint
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CUsbPrint)
                ' Shares the reference like the other nested settings; Copy and Equals dereference
                ' it.
                myUsbPrint = Value
            End Set
            Get
                Return myUsbPrint
            End Get
        End Property
        ''' <summary> PSWC直接印刷設定を取得、設定します </summary>
        ''' <value>string （On /Off)</value>
        ''' <returns>string（On /Off)</returns>
        ''' <remarks></remarks>
        Public Property PswcDirectPrint() As String
            Set(ByVal Value As String)
                ' Any string is stored as given. The field starts as an empty string rather than
                ' "On" or "Off", and IsPswcDirectPrint reads that empty value as True.
                myPswcDirectPrint = Value
            End Set
            Get
                Return myPswcDirectPrint
            End Get
        End Property
        ''' <summary>ドライバーパスワード設定を取得、設定します</summary>
        ''' <value>CDriverPasswordSetting</value>
        ''' <returns>CDriverPasswordSetting</returns>
        ''' <remarks></remarks>
        Public Property DriverPasswordSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting)
                ' Shares the reference like the other nested settings; Copy and Equals dereference
                ' it.
                myDriverPasswordSetting = Value
            End Set
            Get
                Return myDriverPasswordSetting
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "Copy,Equals"
        ''' <summary>
        ''' このオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            ' The new instance starts with fresh nested objects and an empty PswcDirectPrint, and
            ' each of these is overwritten below.
            Dim objNew As New CPrintSetting

            With objNew
                ' Nested objects go through their own Copy instead of reference assignment. A
                ' Nothing nested object on this side throws here.
                .GeneralSetting = GeneralSetting.Copy
                .PclSetting = PclSetting.Copy
                .PsSetting = PsSetting.Copy
                .TiffSetting = TiffSetting.Copy
                .UsbPrint = UsbPrint.Copy
                ' The string is assigned directly; being immutable, it can be shared between the
                ' two objects.
                .PswcDirectPrint = PswcDirectPrint
                .DriverPasswordSetting = DriverPasswordSetting.Copy
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' obj と現在のオブジェクトが等しいかどうかを確認します。 
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> 指定された Object が現在の Object と等しい場合は true、それ以外の場合は false </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo must not be Nothing. The seven properties are checked in the order used by
            ' Copy, and the first mismatch returns False.
            With objInfo
                'GeneralSetting
                If GeneralSetting.Equals(.GeneralSetting) = False Then
                    Return False
                End If
                'PclSetting
                If PclSetting.Equals(.PclSetting) = False Then
                    Return False
                End If
                'PsSetting
                If PsSetting.Equals(.PsSetting) = False Then
                    Return False
                End If
                'TiffSetting
                If TiffSetting.Equals(.TiffSetting) = False Then
                    Return False
                End If
                'UsbPrint
                If UsbPrint.Equals(.UsbPrint) = False Then
                    Return False
                End If
                'PswcDirectPrint
                If PswcDirectPrint.Equals(.PswcDirectPrint) = False Then
                    ' The raw text is compared ordinally. For example, "On" and "" differ here
                    ' even though IsPswcDirectPrint returns True for both.
                    Return False
                End If
                'DriverPasswordSetting
                If DriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then
                    Return False
                End If

            End With
            ' Reached only when all seven properties matched.
            Return True
        End Function
#End Region

#Region "メディナログに使用する為、付与した"
        ''' <summary> PSWC直接印刷設定を取得、設定します </summary>
        ''' <module>メディナログチェックリスト生成モジュール</module>
        ''' <value>True / False</value>
        ''' <returns>True / False</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Set(ByVal Value As Boolean)
                ' Writes the literals "On" and "Off"; this class declares no constants for them.
                If Value = True Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
            Get
                ' Only the exact text "Off" gives False, and everything else is True. For example,
                ' the initial "", "On", lower-case "off" and Nothing all return True, since VB's =
                ' treats Nothing as "". The field is never rewritten here.
                If myPswcDirectPrint = "Off" Then
                    Return False
                End If
                Return True

            End Get
        End Property

#End Region

    End Class
End Namespace
