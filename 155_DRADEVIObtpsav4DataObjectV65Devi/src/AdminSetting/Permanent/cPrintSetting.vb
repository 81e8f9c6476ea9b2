' Groups a device's permanent print settings: nested objects for the general, Pcl, Ps, Tiff,
' UsbPrint and driver-password settings, plus one direct-print flag kept as text. The constructor
' gives each of the seven members a value. Copy and Equals cover all seven, handing the nested
' objects to their own Copy and Equals. IsPswcDirectPrint is an XML-ignored Boolean view over the
' direct-print text.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CPrintSetting

        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint
        Private myPswcDirectPrint As String
        Private myDriverPasswordSetting As CDriverPasswordSetting

        ''' <summary>
        ''' Private texts used only by IsPswcDirectPrint: the setter writes one of them, and the
        ''' getter tests only for the Off text.
        ''' </summary>
        Const DIRECT_PRINT_ON As String = "On"
        Const DIRECT_PRINT_OFF As String = "Off"
        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As CUsbPrint)
                myUsbPrint = value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                myPswcDirectPrint = value
            End Set
        End Property

        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal value As CDriverPasswordSetting)
                myDriverPasswordSetting = value
            End Set
        End Property

        ''' <summary>
        ''' PswcDirectPrint starts as an empty string, which is neither constant, and it is assigned
        ''' through the property; that has the same effect as setting the field.
        ''' </summary>
        Public Sub New()
            myGeneralSetting = New CGeneralSetting()
            myPclSetting = New CPclSetting()
            myPsSetting = New CPsSetting()
            myTiffSetting = New CTiffSetting()
            myUsbPrint = New CUsbPrint()
            PswcDirectPrint = ""
            myDriverPasswordSetting = New CDriverPasswordSetting()
        End Sub

        ''' <summary>
        ''' Nested objects are replaced by their own Copy results, and PswcDirectPrint is assigned
        ''' directly; every member here must be non-Nothing.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim retObj As New CPrintSetting()
            With retObj
                .GeneralSetting = GeneralSetting.Copy()
                .PclSetting = PclSetting.Copy()
                .PsSetting = PsSetting.Copy()
                .TiffSetting = TiffSetting.Copy()
                .UsbPrint = UsbPrint.Copy()
                .PswcDirectPrint = PswcDirectPrint
                .DriverPasswordSetting = DriverPasswordSetting.Copy()
            End With
            Return retObj
        End Function
        ''' <summary>
        ''' Returns False at the first differing member, in declaration order. PswcDirectPrint is
        ''' compared ordinally and case-sensitively. objInfo and each member of this instance must
        ''' be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Not GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not PclSetting.Equals(.PclSetting) Then Return False
                If Not PsSetting.Equals(.PsSetting) Then Return False
                If Not TiffSetting.Equals(.TiffSetting) Then Return False
                If Not UsbPrint.Equals(.UsbPrint) Then Return False
                If Not PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False
                If Not DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Not serialized; the setter stores On or Off in PswcDirectPrint.
        ''' </summary>
        <XmlIgnore()> Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Any other value reads as True,
                ' including the constructor's empty default, Nothing, and "off", because VB string
                ' = is case-sensitive under the default compare. Unlike the views in CPower,
                ' reading never changes the field.
                If myPswcDirectPrint = DIRECT_PRINT_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPswcDirectPrint = DIRECT_PRINT_ON
                Else
                    myPswcDirectPrint = DIRECT_PRINT_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
