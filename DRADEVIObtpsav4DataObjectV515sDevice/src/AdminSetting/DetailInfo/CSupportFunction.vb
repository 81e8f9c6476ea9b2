' Records which device functions are supported as text values and offers Boolean views of them for
' program code. Each function has a String property backed by a private field. XmlSerializer
' writes and reads those text properties, while the Is... Boolean properties are marked XmlIgnore
' and only translate to and from the same fields. The Boolean views do not translate in one way:
' some convert the text implicitly as a VB Boolean, some treat anything other than "Off" as
' supported, and the rest accept only "On", either exactly or ignoring case. Copy and Equals work
' on the twenty-four text properties, so the Boolean views need no handling of their own.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo")> _
 Public Class CSupportFunction

#Region "Constants"
    ''' <summary>
    ''' These are the two texts that the explicit Boolean setters write. Some getters compare them
    ''' exactly, and others compare them after ToUpper.
    ''' </summary>
    Private Const FUNC_STAUS_ON As String = "On"
    Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "Property"
    ''' <summary>
    ''' Backs both CopyInfo and IsSupportCopy. Because IsSupportCopy stores the Boolean's text, this
    ''' field can hold "True" or "False" rather than "On" or "Off".
    ''' </summary>
    Private myCopy As String = "" 'Copy
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CopyInfo() As String
        Get
            Return myCopy
        End Get
        Set(ByVal Value As String)
            myCopy = Value
        End Set
    End Property


    Private myPrint As String = "" 'Print
    ''' <summary>
    ''' Print
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Print() As String
        Get
            Return myPrint
        End Get
        Set(ByVal Value As String)
            myPrint = Value
        End Set
    End Property

    Private myScan As String = ""
    ''' <summary>
    ''' Scan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Scan() As String
        Get
            Return myScan
        End Get
        Set(ByVal Value As String)
            myScan = Value
        End Set
    End Property

    Private myFax As String = ""
    ''' <summary>
    ''' Fax
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal Value As String)
            myFax = Value
        End Set
    End Property

    Private myFax2 As String = ""
    ''' <summary>
    ''' Fax2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax2() As String
        Get
            Return myFax2
        End Get
        Set(ByVal Value As String)
            myFax2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "". IsSupportFax3rd reads that as True, because its getter returns False only
    ''' for the exact text "Off"; myFax4 below behaves the same way.
    ''' </summary>
    Private myFax3 As String = "" 'Fax3
    ''' <summary>
    ''' Fax3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax3() As String
        Get
            Return myFax3
        End Get
        Set(ByVal Value As String)
            myFax3 = Value
        End Set
    End Property

    Private myFax4 As String = "" 'Fax4
    ''' <summary>
    ''' Fax4
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax4() As String
        Get
            Return myFax4
        End Get
        Set(ByVal Value As String)
            myFax4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialized from the Boolean False by implicit conversion (Option Strict Off), so the field
    ''' starts as the text "False". IsSupportSipAdapter therefore reads False on a new object, and
    ''' myIfax below follows the same rule.
    ''' </summary>
    Private mySipAdapter As String = False
    ''' <summary>
    ''' SipAdapter サポートかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SipAdapter() As String
        Get
            Return mySipAdapter
        End Get
        Set(ByVal Value As String)
            mySipAdapter = Value
        End Set
    End Property

    Private myIfax As String = False
    ''' <summary>
    ''' IFax サポートかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ifax() As String
        Get
            Return myIfax
        End Get
        Set(ByVal Value As String)
            myIfax = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as "Off", so IsSupportIpAddressFax reads False on a new object; myUsbHostBoard starts
    ''' the same way.
    ''' </summary>
    Private myIpAddressFax As String = FUNC_STAUS_OFF 'IPAddressFAX
    ''' <summary>
    ''' IPAddressFAX
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IpAddressFax() As String
        Get
            Return myIpAddressFax
        End Get
        Set(ByVal Value As String)
            myIpAddressFax = Value
        End Set
    End Property

    Private myUsbHostBoard As String = FUNC_STAUS_OFF 'USBHostBoard
    ''' <summary>
    ''' USBHostBoard
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsbHostBoard() As String
        Get
            Return myUsbHostBoard
        End Get
        Set(ByVal Value As String)
            myUsbHostBoard = Value
        End Set
    End Property

    ''' <summary>
    ''' myDsc, and myBluetooth and myDsc2 below, default to "". Their Is... getters treat an empty
    ''' value as False.
    ''' </summary>
    Private myDsc As String = ""
    ''' <summary>
    ''' Dsc 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Dsc() As String
        Get
            Return myDsc
        End Get
        Set(ByVal Value As String)
            myDsc = Value
        End Set
    End Property

    Private myBluetooth As String = ""

    Private myDsc2 As String = ""
    Public Property Dsc2() As String
        Get
            Return myDsc2
        End Get
        Set(ByVal Value As String)
            myDsc2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Bluetooth 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Bluetooth() As String
        Get
            Return myBluetooth
        End Get
        Set(ByVal Value As String)
            myBluetooth = Value
        End Set
    End Property

    Private myDualScan As String = ""
    Public Property DualScan() As String
        Get
            Return myDualScan
        End Get
        Set(ByVal Value As String)
            myDualScan = Value
        End Set
    End Property

    ''' <summary>
    ''' The later fields have mixed defaults. DeviceSubTray, InternalWebServer,
    ''' PowerSaveTimeUpperLimitChange, TxReportImageAttach and SlidePanel start as "Off", while
    ''' FtpPrinterFunc, CustomDocumentMode, DsBoard and AllowIPFilterSetting start as "On".
    ''' </summary>
    Private myDeviceSubTray As String = FUNC_STAUS_OFF
    Public Property DeviceSubTray() As String
        Get
            Return myDeviceSubTray
        End Get
        Set(ByVal Value As String)
            myDeviceSubTray = Value
        End Set
    End Property

    Private myInternalWebServer As String = FUNC_STAUS_OFF
    Public Property InternalWebServer() As String
        Get
            Return myInternalWebServer
        End Get
        Set(ByVal Value As String)
            myInternalWebServer = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as "On", so IsSupportFtpPrinterFunc reads True on a new object until different text
    ''' is assigned.
    ''' </summary>
    Private myFtpPrinterFunc As String = FUNC_STAUS_ON
    Public Property FtpPrinterFunc() As String
        Get
            Return myFtpPrinterFunc
        End Get
        Set(ByVal Value As String)
            myFtpPrinterFunc = Value
        End Set
    End Property

    Private myCustomDocumentMode As String = FUNC_STAUS_ON
    Public Property CustomDocumentMode() As String
        Get
            Return myCustomDocumentMode
        End Get
        Set(ByVal Value As String)
            myCustomDocumentMode = Value
        End Set
    End Property

    Private myDsBoard As String = FUNC_STAUS_ON
    Public Property DsBoard() As String
        Get
            Return myDsBoard
        End Get
        Set(ByVal Value As String)
            myDsBoard = Value
        End Set
    End Property

    Private myAllowIPFilterSetting As String = FUNC_STAUS_ON
    Public Property AllowIPFilterSetting() As String
        Get
            Return myAllowIPFilterSetting
        End Get
        Set(ByVal Value As String)
            myAllowIPFilterSetting = Value
        End Set
    End Property

    Private myPowerSaveTimeUpperLimitChange As String = FUNC_STAUS_OFF
    Public Property PowerSaveTimeUpperLimitChange() As String
        Get
            Return myPowerSaveTimeUpperLimitChange
        End Get
        Set(ByVal Value As String)
            myPowerSaveTimeUpperLimitChange = Value
        End Set
    End Property

    Private myTxReportImageAttach As String = FUNC_STAUS_OFF
    Public Property TxReportImageAttach() As String
        Get
            Return myTxReportImageAttach
        End Get
        Set(ByVal Value As String)
            myTxReportImageAttach = Value
        End Set
    End Property


    Private mySlidePanel As String = FUNC_STAUS_OFF
    Public Property SlidePanel() As String
        Get
            Return mySlidePanel
        End Get
        Set(ByVal Value As String)
            mySlidePanel = Value
        End Set
    End Property
#End Region

#Region "methods"
    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns>インスタンスのコピー</returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CSupportFunction
        ' Copies every text property through its property; strings are immutable, so the two
        ' objects share no mutable state. The Boolean views read these same fields, so they carry
        ' over without being copied.
        Dim objInfo As New CSupportFunction
        With objInfo

            .CopyInfo = CopyInfo
            .Print = Print
            .Scan = Scan
            .Fax = Fax
            .Fax2 = Fax2
            .Fax3 = Fax3
            .Fax4 = Fax4
            .SipAdapter = SipAdapter
            .Ifax = Ifax
            .IpAddressFax = IpAddressFax
            .UsbHostBoard = UsbHostBoard
            .Dsc = Dsc
            .Bluetooth = Bluetooth
            .Dsc2 = Dsc2
            .DualScan = DualScan
            .DeviceSubTray = DeviceSubTray
            .InternalWebServer = InternalWebServer
            .FtpPrinterFunc = FtpPrinterFunc
            .CustomDocumentMode = CustomDocumentMode
            .DsBoard = DsBoard
            .AllowIPFilterSetting = AllowIPFilterSetting
            .PowerSaveTimeUpperLimitChange = PowerSaveTimeUpperLimitChange
            .TxReportImageAttach = TxReportImageAttach
            .SlidePanel = SlidePanel
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致   False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
        ' Stops at the first differing text property, checked in the same order as Copy.
        ' String.Equals compares ordinally and is case-sensitive, so Dsc2 values "On" and "ON"
        ' make the objects unequal even though IsSupportDsc2 reads both as True. objInfo, and
        ' every text property of this object, must be non-Nothing.
        With objInfo
            If Not CopyInfo.Equals(.CopyInfo) Then
                Return False
            ElseIf Not Print.Equals(.Print) Then
                Return False
            ElseIf Not Scan.Equals(.Scan) Then
                Return False
            ElseIf Not Fax.Equals(.Fax) Then
                Return False
            ElseIf Not Fax2.Equals(.Fax2) Then
                Return False
            ElseIf Not Fax3.Equals(.Fax3) Then
                Return False
            ElseIf Not Fax4.Equals(.Fax4) Then
                Return False
            ElseIf Not SipAdapter.Equals(.SipAdapter) Then
                Return False
            ElseIf Not Ifax.Equals(.Ifax) Then
                Return False
            ElseIf Not IpAddressFax.Equals(.IpAddressFax) Then
                Return False
            ElseIf Not UsbHostBoard.Equals(.UsbHostBoard) Then
                Return False
            ElseIf Not Dsc.Equals(.Dsc) Then
                Return False
            ElseIf Not Bluetooth.Equals(.Bluetooth) Then
                Return False
            ElseIf Not Dsc2.Equals(.Dsc2) Then
                Return False
            ElseIf Not DualScan.Equals(.DualScan) Then
                Return False
            ElseIf Not DeviceSubTray.Equals(.DeviceSubTray) Then
                Return False
            ElseIf Not InternalWebServer.Equals(.InternalWebServer) Then
                Return False
            ElseIf Not FtpPrinterFunc.Equals(.FtpPrinterFunc) Then
                Return False
            ElseIf Not CustomDocumentMode.Equals(.CustomDocumentMode) Then
                Return False
            ElseIf Not DsBoard.Equals(.DsBoard) Then
                Return False
            ElseIf Not AllowIPFilterSetting.Equals(.AllowIPFilterSetting) Then
                Return False
            ElseIf Not PowerSaveTimeUpperLimitChange.Equals(.PowerSaveTimeUpperLimitChange) Then
                Return False
            ElseIf Not TxReportImageAttach.Equals(.TxReportImageAttach) Then
                Return False
            ElseIf Not SlidePanel.Equals(.SlidePanel) Then
                Return False
            Else
                ' Reached only when all twenty-four text properties match.
                Return True
            End If
        End With
    End Function
#End Region

#Region "FunctionSupportinfomation setting"
    ''' <summary>
    ''' The getter converts the field through VB's implicit String-to-Boolean conversion. "True" and
    ''' "False" in any case, and numeric text, convert, with a non-zero number giving True; text
    ''' such as "" or "On" raises InvalidCastException. The setter stores the Boolean's text, so
    ''' setting IsSupportCopy to True leaves CopyInfo holding "True".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportCopy() As Boolean
        Get
            'Setting Status
            Return myCopy
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myCopy = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same implicit conversion as IsSupportCopy, applied to myPrint; the "" default
    ''' converts only by raising InvalidCastException.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportPrint() As Boolean
        Get
            'Setting Status
            Return myPrint
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myPrint = Value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportScan() As Boolean
        Get
            'Setting Status
            Return myScan
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myScan = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same implicit conversion as IsSupportCopy, applied to myFax.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportFax() As Boolean
        Get
            'Setting Status
            Return myFax
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myFax = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts myFax2 implicitly, as IsSupportFax does with myFax. IsSupportFax3rd and
    ''' IsSupportFax4th below use the "On"/"Off" texts instead.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportFax2nd() As Boolean
        Get
            'Setting Status
            Return myFax2
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myFax2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns False only for text equal to "Off". Any other value, including the ""
    ''' default or "True", reads as True. The setter writes "On" or "Off", which the getter reads
    ''' back as the same Boolean.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportFax3rd() As Boolean
        Get
            'Setting Status
            If myFax3 = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            If Value Then
                myFax3 = FUNC_STAUS_ON
            Else
                myFax3 = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same "Off"-only rule as IsSupportFax3rd, applied to myFax4, whose "" default
    ''' also reads True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportFax4th() As Boolean
        Get
            'Setting Status
            If myFax4 = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            If Value Then
                myFax4 = FUNC_STAUS_ON
            Else
                myFax4 = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses implicit conversion like IsSupportCopy. The "False" default converts to False, and
    ''' setting True stores the text "True".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportSipAdapter() As Boolean
        Get
            'Setting Status
            Return mySipAdapter
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            mySipAdapter = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as IsSupportSipAdapter, applied to myIfax, whose default is also
    ''' "False".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportIfax() As Boolean
        Get
            'Setting Status
            Return myIfax
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            myIfax = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same "Off"-only rule as IsSupportFax3rd. With the "Off" default, a new object
    ''' reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportIpAddressFax() As Boolean
        Get
            'Setting Status
            If myIpAddressFax = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            If Value Then
                myIpAddressFax = FUNC_STAUS_ON
            Else
                myIpAddressFax = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same "Off"-only rule, applied to myUsbHostBoard, which also defaults to "Off".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportUsbHostBoard() As Boolean
        Get
            'Setting Status
            If myUsbHostBoard = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            If Value Then
                myUsbHostBoard = FUNC_STAUS_ON
            Else
                myUsbHostBoard = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing or "" reads False, and only the exact, case-sensitive text "On" reads True. "ON" or
    ''' "on" therefore read False here, although IsSupportDsc2 would accept them.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportDsc() As Boolean
        Get
            If myDsc Is Nothing OrElse myDsc.Length = 0 Then
                Return False
            ElseIf myDsc.Equals(FUNC_STAUS_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On" or "Off", which the exact-match getter reads back as the same Boolean.
            If Value Then
                myDsc = FUNC_STAUS_ON
            Else
                myDsc = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same exact-match rule as IsSupportDsc, applied to myBluetooth, whose "" default
    ''' reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportBluetooth() As Boolean
        Get
            If myBluetooth Is Nothing OrElse myBluetooth.Length = 0 Then
                Return False
            ElseIf myBluetooth.Equals(FUNC_STAUS_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myBluetooth = FUNC_STAUS_ON
            Else
                myBluetooth = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compares after ToUpper on both sides, so "on", "On" and "ON" all read True, while Nothing,
    ''' "" and any other text read False. Every Is... property below uses this case-insensitive
    ''' rule.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportDsc2() As Boolean
        Get
            If myDsc2 Is Nothing OrElse myDsc2.Length = 0 Then
                Return False
            ElseIf myDsc2.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The setter always writes the canonical text. For example, a device value of "ON"
            ' reads as True, and setting it back to True turns the stored text into "On", which
            ' changes what Equals sees.
            If Value Then
                myDsc2 = FUNC_STAUS_ON
            Else
                myDsc2 = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule, applied to myDualScan, whose "" default reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportDualScan() As Boolean
        Get
            If myDualScan Is Nothing OrElse myDualScan.Length = 0 Then
                Return False
            ElseIf myDualScan.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myDualScan = FUNC_STAUS_ON
            Else
                myDualScan = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "Off" default reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportDeviceSubTray() As Boolean
        Get
            If myDeviceSubTray Is Nothing OrElse myDeviceSubTray.Length = 0 Then
                Return False
            ElseIf myDeviceSubTray.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myDeviceSubTray = FUNC_STAUS_ON
            Else
                myDeviceSubTray = FUNC_STAUS_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' Follows the case-insensitive "On" rule, applied to myInternalWebServer; its "Off" default
    ''' reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportInternalWebServer() As Boolean
        Get
            If myInternalWebServer Is Nothing OrElse myInternalWebServer.Length = 0 Then
                Return False
            ElseIf myInternalWebServer.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myInternalWebServer = FUNC_STAUS_ON
            Else
                myInternalWebServer = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "On" default of myCustomDocumentMode reads True
    ''' on a new object.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportCustomDocumentMode() As Boolean
        Get
            If myCustomDocumentMode Is Nothing OrElse myCustomDocumentMode.Length = 0 Then
                Return False
            ElseIf myCustomDocumentMode.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myCustomDocumentMode = FUNC_STAUS_ON
            Else
                myCustomDocumentMode = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "On" default reads True until the text is
    ''' changed.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportFtpPrinterFunc() As Boolean
        Get
            If myFtpPrinterFunc Is Nothing OrElse myFtpPrinterFunc.Length = 0 Then
                Return False
            ElseIf myFtpPrinterFunc.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myFtpPrinterFunc = FUNC_STAUS_ON
            Else
                myFtpPrinterFunc = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Named IsDsBoard rather than IsSupport..., but it follows the same case-insensitive rule, and
    ''' its "On" default reads True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDsBoard() As Boolean
        Get
            If myDsBoard Is Nothing OrElse myDsBoard.Length = 0 Then
                Return False
            ElseIf myDsBoard.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myDsBoard = FUNC_STAUS_ON
            Else
                myDsBoard = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "On" default of myAllowIPFilterSetting reads
    ''' True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAllowIPFilterSetting() As Boolean
        Get
            If myAllowIPFilterSetting Is Nothing OrElse myAllowIPFilterSetting.Length = 0 Then
                Return False
            ElseIf myAllowIPFilterSetting.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myAllowIPFilterSetting = FUNC_STAUS_ON
            Else
                myAllowIPFilterSetting = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "Off" default reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPowerSaveTimeUpperLimitChange() As Boolean
        Get
            If myPowerSaveTimeUpperLimitChange Is Nothing OrElse myPowerSaveTimeUpperLimitChange.Length = 0 Then
                Return False
            ElseIf myPowerSaveTimeUpperLimitChange.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myPowerSaveTimeUpperLimitChange = FUNC_STAUS_ON
            Else
                myPowerSaveTimeUpperLimitChange = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the case-insensitive "On" rule; the "Off" default of myTxReportImageAttach reads
    ''' False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsTxReportImageAttach() As Boolean
        Get
            If myTxReportImageAttach Is Nothing OrElse myTxReportImageAttach.Length = 0 Then
                Return False
            ElseIf myTxReportImageAttach.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myTxReportImageAttach = FUNC_STAUS_ON
            Else
                myTxReportImageAttach = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.IsNullOrEmpty gives the same result as the explicit Nothing and Length test used
    ''' above, and the "Off" default reads False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSlidePanel() As Boolean
        Get
            'Setting Status
            If String.IsNullOrEmpty(mySlidePanel) Then
                Return False
            ElseIf mySlidePanel.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Saving Setting Status
            If Value Then
                ' Like the setters above, this writes "On" or "Off", so the text stored in the XML
                ' afterwards is always one of the two constants.
                mySlidePanel = FUNC_STAUS_ON
            Else
                mySlidePanel = FUNC_STAUS_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
