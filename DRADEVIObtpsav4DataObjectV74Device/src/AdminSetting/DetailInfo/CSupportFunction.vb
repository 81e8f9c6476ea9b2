' Carries a device's support-function values as strings for XML serialization, with XmlIgnore'd
' Boolean properties that read and write the same backing fields and a nested CAppOption object.
' The flags do not share one encoding. Copy, Print, Scan, Fax, Fax2, SipAdapter and Ifax go
' through CStr/CBool as "True"/"False". The others use "On"/"Off": Dsc and Bluetooth match "On"
' exactly, most match "On" after uppercasing, and Fax3, Fax4, IpAddressFax and UsbHostBoard treat
' anything except "Off" as on. New fills defaults so that Equals, which calls Equals on most
' string values directly, and Copy, which calls into AppOption, find non-Nothing values.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' SupportFunction
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> _
Public Class CSupportFunction
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopy As String

    ''' <summary>
    ''' Print
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrint As String

    ''' <summary>
    ''' Scan
    ''' </summary>
    ''' <remarks></remarks>
    Private myScan As String

    ''' <summary>
    ''' Fax(1st)
    ''' </summary>
    ''' <remarks></remarks>
    Private myFax As String

    ''' <summary>
    ''' Fax(2nd)
    ''' </summary>
    ''' <remarks></remarks>
    Private myFax2 As String

    ''' <summary>
    ''' Fax(3rd)
    ''' </summary>
    ''' <remarks></remarks>
    Private myFax3 As String

    ''' <summary>
    ''' Fax(4th)
    ''' </summary>
    ''' <remarks></remarks>
    Private myFax4 As String

    ''' <summary>
    ''' Plain string with no Boolean view. New sets it to "", Copy carries it across and Equals
    ''' compares it exactly.
    ''' </summary>
    Private myMfpEquipModel As String

    ''' <summary>
    ''' SipAdapter
    ''' </summary>
    ''' <remarks></remarks>
    Private mySipAdapter As String

    ''' <summary>
    ''' Ifax
    ''' </summary>
    ''' <remarks></remarks>
    Private myIfax As String

    ''' <summary>
    ''' IpAddressFax
    ''' </summary>
    ''' <remarks></remarks>
    Private myIpAddressFax As String

    ''' <summary>
    ''' UsbHostBoard
    ''' </summary>
    ''' <remarks></remarks>
    Private myUsbHostBoard As String

    ''' <summary>
    ''' Dsc
    ''' </summary>
    ''' <remarks></remarks>
    Private myDsc As String

    ''' <summary>
    ''' Bluetooth
    ''' </summary>
    ''' <remarks></remarks>
    Private myBluetooth As String

    ''' <summary>
    ''' Dsc2
    ''' </summary>
    ''' <remarks></remarks>
    Private myDsc2 As String

    ''' <summary>
    ''' Double Scan
    ''' </summary>
    ''' <remarks></remarks>
    Private myDualScan As String

    ''' <summary>
    ''' Sub Tray
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceSubTray As String

    ''' <summary>
    ''' AppOption
    ''' </summary>
    ''' <remarks></remarks>
    Private myAppOption As CAppOption

    ''' <summary>
    ''' InternalWebServer
    ''' </summary>
    ''' <remarks></remarks>
    Private myInternalWebServer As String

    ''' <summary>
    ''' FtpPrinterFunc
    ''' </summary>
    ''' <remarks></remarks>
    Private myFtpPrinterFunc As String

    ''' <summary>
    ''' CustomDocumentMode
    ''' </summary>
    ''' <remarks></remarks>
    Private myCustomDocumentMode As String

    ''' <summary>
    ''' DsBoard
    ''' </summary>
    ''' <remarks></remarks>
    Private myDsBoard As String

    ''' <summary>
    ''' AllowIPFilterSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private myAllowIPFilterSetting As String

    ''' <summary>
    ''' MultiLanSupport (On | Off), as SdkLibV74 reads it from the device's support functions
    ''' </summary>
    ''' <remarks></remarks>
    Private myMultiLanSupport As String

    ''' <summary>
    ''' ManualStapleFunction (On | Off), as SdkLibV74 reads it from the device's support functions;
    ''' the power setting's manual staple part is sent only where it is on.
    ''' </summary>
    Private myManualStapleFunction As String

    ''' <summary>
    ''' PowerSaveTimeUpperLimitChange
    ''' </summary>
    ''' <remarks></remarks>
    Private myPowerSaveTimeUpperLimitChange As String

    ''' <summary>
    ''' TxReportImageAttach
    ''' </summary>
    ''' <remarks></remarks>
    Private myTxReportImageAttach As String

    ''' <summary>
    ''' Backs SlidePanel and IsSlidePanel. New sets it to "Off", and the getter matches "On"
    ''' case-insensitively.
    ''' </summary>
    Private mySlidePanel As String

    ''' <summary>
    ''' Holds a touch panel type name rather than a flag. New sets it to TouchPanel_Electrostatic,
    ''' and no Boolean view reads it.
    ''' </summary>
    Private myTouchPanel As String


#Region "Const Variable"

    ''' <summary>
    ''' Common Value On
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FUNC_STAUS_ON As String = "On"

    ''' <summary>
    ''' The Off literal written by every On/Off setter. Fax3, Fax4, IpAddressFax and UsbHostBoard
    ''' test against this value instead of "On", so their empty or unknown values read the opposite
    ''' way from the other flags.
    ''' </summary>
    Private Const FUNC_STAUS_OFF As String = "Off"

    '' Touch Panel 
    Public Const TouchPanel_Electrostatic As String = "Electrostatic"
    ''' <summary>
    ''' Public names for the TouchPanel values. The TouchPanel setter does not check against them
    ''' and stores any string given.
    ''' </summary>
    Public Const TouchPanel_ResistanceFilmMulti As String = "ResistanceFilmMulti"
    Public Const TouchPanel_ResistanceFilmSingle As String = "ResistanceFilmSingle"
#End Region

#Region "Properties"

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
        Set(ByVal value As String)
            ' Raw value read by IsSupportCopy. That getter passes it to CBool, so it must be
            ' empty, a Boolean text such as "True"/"False", or a numeric string; "On" here makes
            ' IsSupportCopy throw InvalidCastException.
            myCopy = value
        End Set
    End Property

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
        Set(ByVal value As String)
            myPrint = value
        End Set
    End Property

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
        Set(ByVal value As String)
            ' Same "True"/"False" encoding as CopyInfo, read through CBool by IsSupportScan.
            myScan = value
        End Set
    End Property

    ''' <summary>
    ''' Fax(1st)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal value As String)
            ' First fax line, encoded as "True"/"False" like CopyInfo. Fax3 and Fax4 use the
            ' On/Off encoding instead.
            myFax = value
        End Set
    End Property

    ''' <summary>
    ''' Fax(2nd)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax2() As String
        Get
            Return myFax2
        End Get
        Set(ByVal value As String)
            myFax2 = value
        End Set
    End Property

    ''' <summary>
    ''' Fax(3rd)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax3() As String
        Get
            Return myFax3
        End Get
        Set(ByVal value As String)
            ' Only a value equal to "Off" makes IsSupportFax3rd False. The "" default New gives
            ' this field reads as supported.
            myFax3 = value
        End Set
    End Property

    ''' <summary>
    ''' Fax(4th)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax4() As String
        Get
            Return myFax4
        End Get
        Set(ByVal value As String)
            ' Same "anything but Off" rule as Fax3, read by IsSupportFax4th.
            myFax4 = value
        End Set
    End Property

    ''' <summary>
    ''' MfpEquipModel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MfpEquipModel() As String
        Get
            Return myMfpEquipModel
        End Get
        Set(ByVal value As String)
            myMfpEquipModel = value
        End Set
    End Property

    ''' <summary>
    ''' SipAdapter
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SipAdapter() As String
        Get
            Return mySipAdapter
        End Get
        Set(ByVal value As String)
            ' IsSupportSipAdapter converts this with CBool and has no empty check, so it needs a
            ' CBool-convertible value such as the "False" set by New or the text the Boolean
            ' setter writes.
            mySipAdapter = value
        End Set
    End Property

    ''' <summary>
    ''' Ifax
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ifax() As String
        Get
            Return myIfax
        End Get
        Set(ByVal value As String)
            ' Same CBool rule as SipAdapter. New sets "False", and the Boolean setter writes
            ' "True" or "False".
            myIfax = value
        End Set
    End Property

    ''' <summary>
    ''' IpAddressFax
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IpAddressFax() As String
        Get
            Return myIpAddressFax
        End Get
        Set(ByVal value As String)
            ' Read by IsSupportIpAddressFax as on unless it equals "Off". New sets "Off" so a
            ' fresh instance reads False.
            myIpAddressFax = value
        End Set
    End Property

    ''' <summary>
    ''' UsbHostBoard
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UsbHostBoard() As String
        Get
            Return myUsbHostBoard
        End Get
        Set(ByVal value As String)
            ' Same "anything but Off" rule as IpAddressFax, with "Off" from New.
            myUsbHostBoard = value
        End Set
    End Property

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
        Set(ByVal value As String)
            ' IsSupportDsc matches "On" case-sensitively here, unlike Dsc2, so "on" reads False
            ' for Dsc but True for Dsc2.
            myDsc = value
        End Set
    End Property

    ''' <summary>
    ''' Dsc2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Dsc2() As String
        Get
            Return myDsc2
        End Get
        Set(ByVal value As String)
            ' IsSupportDsc2 uppercases both sides before comparing, so any casing of "on" reads
            ' True.
            myDsc2 = value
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
        Set(ByVal value As String)
            ' Exact-match reading like Dsc: only "On" reads True, and the "" default from New
            ' reads False.
            myBluetooth = value
        End Set
    End Property

    ''' <summary>
    ''' Double Scan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DualScan() As String
        Get
            Return myDualScan
        End Get
        Set(ByVal value As String)
            ' Read case-insensitively by IsSupportDualScan; New leaves it "".
            myDualScan = value
        End Set
    End Property

    ''' <summary>
    ''' DeviceSubTray
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceSubTray() As String
        Get
            Return myDeviceSubTray
        End Get
        Set(ByVal value As String)
            ' Read case-insensitively by IsSupportDeviceSubTray; New sets "Off".
            myDeviceSubTray = value
        End Set
    End Property

    ''' <summary>
    ''' AppOption
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AppOption() As CAppOption
        Get
            Return myAppOption
        End Get
        Set(ByVal value As CAppOption)
            ' Copy calls AppOption.Copy and Equals calls AppOption.Equals, so assigning Nothing
            ' here makes both throw. New supplies a fresh CAppOption.
            myAppOption = value
        End Set
    End Property

    Public Property InternalWebServer() As String
        Get
            Return myInternalWebServer
        End Get
        Set(ByVal value As String)
            ' "On"/"Off" value, default "Off", read case-insensitively by
            ' IsSupportInternalWebServer.
            myInternalWebServer = value
        End Set
    End Property

    Public Property FtpPrinterFunc() As String
        Get
            Return myFtpPrinterFunc
        End Get
        Set(ByVal value As String)
            ' Default "On", so a fresh instance reports FTP printer support as True through
            ' IsSupportFtpPrinterFunc.
            myFtpPrinterFunc = value
        End Set
    End Property

    Public Property CustomDocumentMode() As String
        Get
            Return myCustomDocumentMode
        End Get
        Set(ByVal value As String)
            ' Default "On"; IsSupportCustomDocumentMode reads it case-insensitively.
            myCustomDocumentMode = value
        End Set
    End Property

    Public Property DsBoard() As String
        Get
            Return myDsBoard
        End Get
        Set(ByVal value As String)
            ' Default "On"; read through IsDsBoard.
            myDsBoard = value
        End Set
    End Property

    ''' <summary>
    ''' AllowIPFilterSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowIPFilterSetting() As String
        Get
            Return myAllowIPFilterSetting
        End Get
        Set(ByVal value As String)
            ' Default "On"; read through IsAllowIPFilterSetting.
            myAllowIPFilterSetting = value
        End Set
    End Property

    Public Property MultiLanSupport() As String
        Get
            Return myMultiLanSupport
        End Get
        Set(ByVal value As String)
            ' Default "Off"; IsMultiLanSupport reads Nothing as False and any casing of "On" as
            ' True.
            myMultiLanSupport = value
        End Set
    End Property

    Public Property ManualStapleFunction() As String
        Get
            Return myManualStapleFunction
        End Get
        Set(ByVal value As String)
            ' Unlike the other string values, Equals compares this one with the shared
            ' String.Equals, so a Nothing here does not throw during comparison.
            myManualStapleFunction = value
        End Set
    End Property

    ''' <summary>
    ''' ManualStapleFunction as a flag, read as IsMultiLanSupport reads its value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsManualStapleFunction() As Boolean
        Get
            ' Nothing short-circuits to False before ToUpper is called. Otherwise both sides are
            ' uppercased, so "on", "On" and "ON" all read True.
            Return myManualStapleFunction IsNot Nothing AndAlso myManualStapleFunction.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)
        End Get
        Set(ByVal value As Boolean)
            ' Always writes one of the two canonical literals, whatever casing was stored before.
            myManualStapleFunction = If(value, FUNC_STAUS_ON, FUNC_STAUS_OFF)
        End Set
    End Property

    ''' <summary>The panel's size in inches, which the panel setting request carries (as V66 holds it).</summary>
    Public Property PanelSizeInDouble As Double

    ''' <summary>
    ''' MultiLanSupport as a flag: "On" in any case reads as True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMultiLanSupport() As Boolean
        Get
            Return myMultiLanSupport IsNot Nothing AndAlso myMultiLanSupport.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)
        End Get
        Set(ByVal value As Boolean)
            ' Same canonical write as IsManualStapleFunction: True gives "On", False gives "Off".
            myMultiLanSupport = If(value, FUNC_STAUS_ON, FUNC_STAUS_OFF)
        End Set
    End Property

    ''' <summary>
    ''' PowerSaveTimeUpperLimitChange
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PowerSaveTimeUpperLimitChange() As String
        Get
            Return myPowerSaveTimeUpperLimitChange
        End Get
        Set(ByVal value As String)
            ' Default "Off"; read case-insensitively by IsPowerSaveTimeUpperLimitChange.
            myPowerSaveTimeUpperLimitChange = value
        End Set
    End Property

    ''' <summary>
    ''' TxReportImageAttach
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TxReportImageAttach() As String
        Get
            Return myTxReportImageAttach
        End Get
        Set(ByVal value As String)
            ' Default "Off"; read case-insensitively by IsTxReportImageAttach.
            myTxReportImageAttach = value
        End Set
    End Property

    Public Property SlidePanel() As String
        Get
            Return mySlidePanel
        End Get
        Set(ByVal value As String)
            ' Backs IsSlidePanel; compared exactly in Equals, so "on" and "On" make two instances
            ' unequal even though both read True.
            mySlidePanel = value
        End Set
    End Property

    Public Property TouchPanel() As String
        Get
            Return myTouchPanel
        End Get
        Set(ByVal value As String)
            ' Any string is accepted; compare against the TouchPanel_ constants when a specific
            ' panel type is needed.
            myTouchPanel = value
        End Set
    End Property



    Private myLocalInterfaceKit As String

    Public Property LocalInterfaceKit() As String
        Get
            Return myLocalInterfaceKit
        End Get
        Set(value As String)
            ' Default "On"; IsLocalInterfaceKit reads Nothing or empty as False.
            myLocalInterfaceKit = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Default Contructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Default value initialize
        myCopy = ""
        ' Print, Scan, Fax and Fax2 start empty like Copy, which their CBool-based getters read as
        ' False through the empty check.
        myPrint = ""
        myScan = ""
        myFax = ""
        myFax2 = ""
        ' Fax3 and Fax4 also start empty, but their getters treat only "Off" as false, so a fresh
        ' instance reports them as supported.
        myFax3 = ""
        myFax4 = ""
        myMfpEquipModel = ""
        ' CStr(False) gives "False", the form CBool reads back. These two getters have no empty
        ' check, so they need this non-empty start.
        mySipAdapter = CStr(False)
        myIfax = CStr(False)
        ' "Off" here makes the not-Off tests of IsSupportIpAddressFax and IsSupportUsbHostBoard
        ' start False.
        myIpAddressFax = FUNC_STAUS_OFF
        myUsbHostBoard = FUNC_STAUS_OFF
        ' Dsc, Bluetooth, Dsc2 and DualScan start empty, which their getters' Nothing/empty checks
        ' read as False.
        myDsc = ""
        myBluetooth = ""
        myDsc2 = ""
        myDualScan = ""
        myDeviceSubTray = FUNC_STAUS_OFF
        ' A live CAppOption is needed before Copy or Equals runs, since both call into it.
        myAppOption = New CAppOption()
        myInternalWebServer = FUNC_STAUS_OFF
        ' FtpPrinterFunc, CustomDocumentMode and DsBoard default to "On", so their flags read True
        ' on a fresh instance.
        myFtpPrinterFunc = FUNC_STAUS_ON
        myCustomDocumentMode = FUNC_STAUS_ON
        myDsBoard = FUNC_STAUS_ON

        ' Initialize Value 
        myAllowIPFilterSetting = FUNC_STAUS_ON
        ' MultiLanSupport and ManualStapleFunction start "Off", so both flag views read False
        ' until set.
        myMultiLanSupport = FUNC_STAUS_OFF
        myManualStapleFunction = FUNC_STAUS_OFF

        myPowerSaveTimeUpperLimitChange = FUNC_STAUS_OFF

        myTxReportImageAttach = FUNC_STAUS_OFF

        mySlidePanel = FUNC_STAUS_OFF

        ' The touch panel type defaults to the electrostatic name constant.
        myTouchPanel = TouchPanel_Electrostatic



        ' LocalInterfaceKit defaults to "On", so IsLocalInterfaceKit starts True.
        myLocalInterfaceKit = FUNC_STAUS_ON
    End Sub

    ''' <summary>
    ''' Copy from input CSupportFunction object to CSupportFunction object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSupportFunction

        ' Starts from New's defaults and overwrites them below, so any property not assigned here
        ' keeps its New default on the copy.
        Dim returnValue As New CSupportFunction()

        With returnValue

            ' Copy value for each property 
            .CopyInfo = Me.CopyInfo
            .Print = Me.Print
            .Scan = Me.Scan
            .Fax = Me.Fax
            .Fax2 = Me.Fax2
            .Fax3 = Me.Fax3
            .Fax4 = Me.Fax4
            .MfpEquipModel = Me.MfpEquipModel
            .SipAdapter = Me.SipAdapter
            .Ifax = Me.Ifax
            .IpAddressFax = Me.IpAddressFax
            .UsbHostBoard = Me.UsbHostBoard
            .Dsc = Me.Dsc
            .Bluetooth = Me.Bluetooth
            .Dsc2 = Me.Dsc2
            .DualScan = Me.DualScan
            .DeviceSubTray = Me.DeviceSubTray
            .InternalWebServer = Me.InternalWebServer
            .FtpPrinterFunc = Me.FtpPrinterFunc
            .CustomDocumentMode = Me.CustomDocumentMode
            .DsBoard = Me.DsBoard

            .AllowIPFilterSetting = Me.AllowIPFilterSetting

            .ManualStapleFunction = Me.ManualStapleFunction

            ' A Double auto-property, copied by value.
            .PanelSizeInDouble = Me.PanelSizeInDouble

            .PowerSaveTimeUpperLimitChange = Me.PowerSaveTimeUpperLimitChange

            .TxReportImageAttach = Me.TxReportImageAttach

            .SlidePanel = Me.SlidePanel

            ' Takes the nested object from CAppOption.Copy instead of assigning the same
            ' reference. Me.AppOption must not be Nothing at this point.
            .AppOption = Me.AppOption.Copy()

            .TouchPanel = Me.TouchPanel

            .LocalInterfaceKit = Me.LocalInterfaceKit


        End With

        ' Return
        Return returnValue

    End Function

    ''' <summary>
    ''' Compare input CSupportFunction object is equal current CSupportFunction object? 
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>
    ''' True : Equal
    ''' False : Not Equal
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSupportFunction) As Boolean

        ' objInfo must not be Nothing. The checks run in order and return False at the first
        ' mismatch. Most of them call Me.X.Equals, so a Nothing string on this side throws
        ' NullReferenceException. String Equals is ordinal and case-sensitive: "On" against "on"
        ' counts as different even where both Is* getters read True.
        With objInfo

            ' compare value of each property
            If (Not Me.CopyInfo.Equals(.CopyInfo)) Then
                Return False
            End If

            If (Not Me.Print.Equals(.Print)) Then
                Return False
            End If

            If (Not Me.Scan.Equals(.Scan)) Then
                Return False
            End If

            If (Not Me.Fax.Equals(.Fax)) Then
                Return False
            End If

            If (Not Me.Fax2.Equals(.Fax2)) Then
                Return False
            End If

            If (Not Me.Fax3.Equals(.Fax3)) Then
                Return False
            End If

            If (Not Me.Fax4.Equals(.Fax4)) Then
                Return False
            End If

            If (Not Me.MfpEquipModel.Equals(.MfpEquipModel)) Then
                Return False
            End If

            ' Compares the raw SipAdapter text, so it must not be Nothing on this side.
            If (Not Me.SipAdapter.Equals(.SipAdapter)) Then
                Return False
            End If

            If (Not Me.Ifax.Equals(.Ifax)) Then
                Return False
            End If

            ' Compares raw text: "" and "On" differ here although IsSupportIpAddressFax reads both
            ' as True.
            If (Not Me.IpAddressFax.Equals(.IpAddressFax)) Then
                Return False
            End If

            If (Not Me.UsbHostBoard.Equals(.UsbHostBoard)) Then
                Return False
            End If

            If (Not Me.Dsc.Equals(.Dsc)) Then
                Return False
            End If

            If (Not Me.Bluetooth.Equals(.Bluetooth)) Then
                Return False
            End If

            If (Not Me.Dsc2.Equals(.Dsc2)) Then
                Return False
            End If
            ' Raw-text comparison of DualScan; "" and "Off" differ here although IsSupportDualScan
            ' reads both as False.
            If (Not Me.DualScan.Equals(.DualScan)) Then
                Return False
            End If
            If (Not Me.DeviceSubTray.Equals(.DeviceSubTray)) Then
                Return False
            End If

            ' InternalWebServer compared as text; the default "Off" on both sides matches.
            If (Not Me.InternalWebServer.Equals(.InternalWebServer)) Then
                Return False
            End If

            If (Not Me.FtpPrinterFunc.Equals(.FtpPrinterFunc)) Then
                Return False
            End If

            If (Not Me.CustomDocumentMode.Equals(.CustomDocumentMode)) Then
                Return False
            End If

            If (Not Me.DsBoard.Equals(.DsBoard)) Then
                Return False
            End If

            ' Raw AllowIPFilterSetting text; the default "On" on both sides matches.
            If (Not Me.AllowIPFilterSetting.Equals(.AllowIPFilterSetting)) Then
                Return False
            End If

            ' The shared String.Equals accepts Nothing on either side. PanelSizeInDouble must
            ' match exactly as a Double: 10.1 against 10.10001 differs, and NaN on both sides also
            ' differs because NaN <> NaN is True.
            If (Not String.Equals(Me.ManualStapleFunction, .ManualStapleFunction)) OrElse Me.PanelSizeInDouble <> .PanelSizeInDouble Then
                Return False
            End If

            ' PowerSaveTimeUpperLimitChange compared as raw text, case-sensitively.
            If (Not Me.PowerSaveTimeUpperLimitChange.Equals(.PowerSaveTimeUpperLimitChange)) Then
                Return False


            End If

            If (Not Me.TxReportImageAttach.Equals(.TxReportImageAttach)) Then
                Return False
            End If

            ' SlidePanel text comparison; a setter call that normalizes casing can make two
            ' instances equal that were unequal before.
            If (Not Me.SlidePanel.Equals(.SlidePanel)) Then
                Return False
            End If


            ' Delegates to CAppOption.Equals; Me.AppOption must not be Nothing here.
            If (Not Me.AppOption.Equals(.AppOption)) Then
                Return False
            End If


            ' TouchPanel compared as plain text, so the type name must match exactly.
            If (Not Me.TouchPanel.Equals(.TouchPanel)) Then
                Return False
            End If


            ' Last check: LocalInterfaceKit text must match exactly.
            If (Not Me.LocalInterfaceKit.Equals(.LocalInterfaceKit)) Then
                Return False
            End If


        End With

        ' Equal
        Return True

    End Function


    ''' <summary>
    ''' is Support Copy
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportCopy() As Boolean
        Get
            ' VB's <> treats Nothing like "", so Nothing and empty both give False without
            ' reaching CBool. CBool then maps "True" to True and "False" to False, and converts
            ' numeric text, where "0" gives False and "1" gives True. Text such as "On" raises
            ' InvalidCastException.
            Return myCopy <> "" AndAlso CBool(myCopy)
        End Get
        Set(ByVal value As Boolean)
            ' CStr(True) gives "True" and CStr(False) gives "False", the same text CBool reads
            ' back.
            myCopy = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Print
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportPrint() As Boolean
        Get
            ' Same empty-then-CBool rule as IsSupportCopy, applied to the Print value.
            Return myPrint <> "" AndAlso CBool(myPrint)
        End Get
        Set(ByVal value As Boolean)
            myPrint = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Scan
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportScan() As Boolean
        Get
            ' Same empty-then-CBool rule, applied to the Scan value.
            Return myScan <> "" AndAlso CBool(myScan)
        End Get
        Set(ByVal value As Boolean)
            myScan = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Fax1st
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportFax() As Boolean
        Get
            ' Same rule for the first fax line.
            Return myFax <> "" AndAlso CBool(myFax)
        End Get
        Set(ByVal value As Boolean)
            myFax = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Fax2nd
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportFax2nd() As Boolean
        Get
            ' Same rule for the second fax line; the third and fourth use "Off" tests instead.
            Return myFax2 <> "" AndAlso CBool(myFax2)
        End Get
        Set(ByVal value As Boolean)
            myFax2 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Fax3rd
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportFax3rd() As Boolean
        Get
            ' Only text equal to "Off" gives False. Nothing, "", "On" and "False" all give True,
            ' so the "" default from New reads as supported.
            If (myFax3 = FUNC_STAUS_OFF) Then
                Return False
            Else
                Return True
            End If

        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                ' Writes the On/Off form, not the "True"/"False" form used by Fax and Fax2.
                myFax3 = FUNC_STAUS_ON

            Else
                myFax3 = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Fax4th
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportFax4th() As Boolean
        Get
            ' Same "anything but Off" rule as IsSupportFax3rd; the "" default reads True.
            If (myFax4 = FUNC_STAUS_OFF) Then
                Return False
            Else
                Return True
            End If

        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myFax4 = FUNC_STAUS_ON

            Else
                myFax4 = FUNC_STAUS_OFF

            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support SipAdapter
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportSipAdapter() As Boolean
        Get
            ' No empty check comes before CBool. The "False" default and the setter's
            ' "True"/"False" convert, while a text such as "On" raises InvalidCastException.
            Return CBool(mySipAdapter)
        End Get
        Set(ByVal value As Boolean)
            ' Writes "True" or "False", keeping the value convertible by the getter.
            mySipAdapter = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support Ifax
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportIfax() As Boolean
        Get
            ' Same unguarded CBool conversion as IsSupportSipAdapter.
            Return CBool(myIfax)
        End Get
        Set(ByVal value As Boolean)
            myIfax = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' is Support IpAddressFax
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportIpAddressFax() As Boolean
        Get
            ' Same not-Off rule as Fax3: the "Off" default reads False, but "" or "False" would
            ' read True.
            If (myIpAddressFax = FUNC_STAUS_OFF) Then
                Return False
            Else
                Return True
            End If

        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myIpAddressFax = FUNC_STAUS_ON

            Else
                myIpAddressFax = FUNC_STAUS_OFF

            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support UsbHostBoard
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportUsbHostBoard() As Boolean
        Get
            ' Same not-Off rule for UsbHostBoard, with "Off" from New giving False.
            If (myUsbHostBoard = FUNC_STAUS_OFF) Then
                Return False
            Else
                Return True
            End If

        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myUsbHostBoard = FUNC_STAUS_ON

            Else
                myUsbHostBoard = FUNC_STAUS_OFF

            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Dsc
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportDsc() As Boolean
        Get

            ' Check invalid value 
            If (myDsc Is Nothing OrElse myDsc.Length = 0) Then
                Return False
            End If

            ' Exact, case-sensitive match: "On" gives True, while "ON" or "on" gives False.
            If (myDsc.Equals(FUNC_STAUS_ON)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myDsc = FUNC_STAUS_ON

            Else
                myDsc = FUNC_STAUS_OFF

            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Bluetooth
    ''' </summary>
    ''' <value>
    ''' True : Support
    ''' False : Not Support
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportBluetooth() As Boolean
        Get

            ' Check invalid value 
            If (myBluetooth Is Nothing OrElse myBluetooth.Length = 0) Then
                Return False
            End If

            ' Exact match as for Dsc; the "" default is already returned as False by the check
            ' above.
            If (myBluetooth.Equals(FUNC_STAUS_ON)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myBluetooth = FUNC_STAUS_ON

            Else
                myBluetooth = FUNC_STAUS_OFF

            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Dsc2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportDsc2() As Boolean
        Get
            ' Check invalid value 
            If (myDsc2 Is Nothing OrElse myDsc2.Length = 0) Then
                Return False
            End If

            ' Uppercasing both sides makes the match case-insensitive: "on" becomes "ON" and reads
            ' True.
            If (myDsc2.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myDsc2 = FUNC_STAUS_ON
            Else
                myDsc2 = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Dual Scan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportDualScan() As Boolean
        Get
            ' Check invalid value 
            If (myDualScan Is Nothing OrElse myDualScan.Length = 0) Then
                Return False
            End If

            ' Case-insensitive "On" test; the "" default from New returns False at the empty
            ' check.
            If (myDualScan.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myDualScan = FUNC_STAUS_ON
            Else
                myDualScan = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support DeviceSubTray
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportDeviceSubTray() As Boolean
        Get
            ' Check invalid value 
            If (myDeviceSubTray Is Nothing OrElse myDeviceSubTray.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "Off" default gives False.
            If (myDeviceSubTray.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myDeviceSubTray = FUNC_STAUS_ON
            Else
                myDeviceSubTray = FUNC_STAUS_OFF
            End If
        End Set
    End Property






    ''' <summary>
    ''' IsSlidePanel
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSlidePanel() As Boolean
        Get
            ' Check invalid value 
            If (String.IsNullOrEmpty(mySlidePanel)) Then
                ' String.IsNullOrEmpty covers both Nothing and "" in one test, matching the
                ' two-part checks used elsewhere.
                Return False
            End If

            If (mySlidePanel.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                mySlidePanel = FUNC_STAUS_ON
            Else
                mySlidePanel = FUNC_STAUS_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' is Support InternalWebServer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportInternalWebServer() As Boolean
        Get
            ' Check invalid value 
            If (myInternalWebServer Is Nothing OrElse myInternalWebServer.Length = 0) Then
                Return False
            End If

            ' Case-insensitive "On" test; the "Off" default gives False.
            If (myInternalWebServer.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myInternalWebServer = FUNC_STAUS_ON
            Else
                myInternalWebServer = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support Custom Document Mode
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportCustomDocumentMode() As Boolean
        Get
            ' Check invalid value 
            If (myCustomDocumentMode Is Nothing OrElse myCustomDocumentMode.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "On" default gives True on a fresh instance.
            If (myCustomDocumentMode.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myCustomDocumentMode = FUNC_STAUS_ON
            Else
                myCustomDocumentMode = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support FtpPrinterFunc
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsSupportFtpPrinterFunc() As Boolean
        Get
            ' Check invalid value 
            If (myFtpPrinterFunc Is Nothing OrElse myFtpPrinterFunc.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "On" default makes FTP printer support read True until
            ' set otherwise.
            If (myFtpPrinterFunc.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myFtpPrinterFunc = FUNC_STAUS_ON
            Else
                myFtpPrinterFunc = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support DsBoard
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDsBoard() As Boolean
        Get
            ' Check invalid value 
            If (myDsBoard Is Nothing OrElse myDsBoard.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "On" default gives True.
            If (myDsBoard.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myDsBoard = FUNC_STAUS_ON
            Else
                myDsBoard = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is AllowIPFilterSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAllowIPFilterSetting() As Boolean
        Get
            ' Check invalid value 
            If (myAllowIPFilterSetting Is Nothing OrElse myAllowIPFilterSetting.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "On" default gives True.
            If (myAllowIPFilterSetting.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myAllowIPFilterSetting = FUNC_STAUS_ON
            Else
                myAllowIPFilterSetting = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is PowerSaveTimeUpperLimitChange
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPowerSaveTimeUpperLimitChange() As Boolean
        Get
            ' Check invalid value 
            If (myPowerSaveTimeUpperLimitChange Is Nothing OrElse myPowerSaveTimeUpperLimitChange.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "Off" default gives False.
            If (myPowerSaveTimeUpperLimitChange.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myPowerSaveTimeUpperLimitChange = FUNC_STAUS_ON
            Else
                myPowerSaveTimeUpperLimitChange = FUNC_STAUS_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' is TxReportImageAttach
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsTxReportImageAttach() As Boolean
        Get
            ' Check invalid value 
            If (myTxReportImageAttach Is Nothing OrElse myTxReportImageAttach.Length = 0) Then
                Return False
            End If

            ' Case-insensitive test; the "Off" default gives False.
            If (myTxReportImageAttach.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myTxReportImageAttach = FUNC_STAUS_ON
            Else
                myTxReportImageAttach = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' is Support LocalInterfaceKit
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsLocalInterfaceKit() As Boolean
        Get
            ' Check invalid value 
            If (String.IsNullOrEmpty(myLocalInterfaceKit)) Then
                Return False
            End If

            ' Case-insensitive test; the "On" default from New gives True, and any other non-empty
            ' text gives False.
            If (myLocalInterfaceKit.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value = True) Then
                myLocalInterfaceKit = FUNC_STAUS_ON
            Else
                myLocalInterfaceKit = FUNC_STAUS_OFF
            End If
        End Set
    End Property

End Class
End Namespace
