' Holds the device's permanent administrator settings for fax, image adjustment, power and
' printing as XML-serializable data objects. Each constructor fills every child object and string
' with a default, so a freshly built instance can go straight into Copy and Equals, which call
' members without null checks. Copy builds a new instance and replaces each child with that
' child's own Copy result, while strings are assigned directly. Equals walks the members in a
' fixed order and returns False at the first mismatch. Boolean properties marked XmlIgnore
' translate to and from the "On"/"Off" strings, and only those strings are serialized.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
#Region " Fax Class "
    ''' <summary>
    ''' Fax settings aggregate, serialized under the type name "Fax" rather than the class name; it
    ''' nests many child setting objects plus three On/Off string flags.
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        Private myFaxID As CFaxID
        Private myInformation As CInformation
        Private myCircuitParameter As CCircuitParameter
        Private mySendReceiveMode As CSendReceiveMode
        Private myPbx As CPbx
        Private myReport As CFaxPermanentReport
        Private myFunction As CFaxPermanentFunction
        Private myDialIn As CDialIn
        Private myRemoteOn As CRemoteOn
        Private myMemoryReceive As CMemoryReceive
        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myNightTime As CNightTime
        Private myFaxSender As CFaxSender
        Private myPCFaxSendSetting As CPCFaxSendSetting
        ''' <summary>
        ''' Raw "On"/"Off" text that is serialized; callers usually read and write it through
        ''' IsFaxSendCircuitSetting.
        ''' </summary>
        Private myFaxSendCircuitSetting As String
        Private myPCFaxSetting As CPCFaxSetting
        ''' <summary>
        ''' Raw "On"/"Off" text behind EnableReceiveInfoApportion; like the other flags here it
        ''' starts at "Off".
        ''' </summary>
        Private myReceiveInfoApportion As String
        ''' <summary>
        ''' Raw "On"/"Off" text behind EnableSenderInfoApportion.
        ''' </summary>
        Private mySenderInfoApportion As String

        ''' <summary>
        ''' The only two values the Boolean wrappers write; reads compare with String.Equals, which
        ''' is ordinal and case-sensitive, so a stored "on" or "ON" reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                myFaxID = Value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As CInformation)
                myInformation = Value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As CPbx)
                myPbx = Value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is named "Function" while the property is FunctionInfo, so renaming the
        ''' property does not change the serialized form.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                myDialIn = Value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As CResend)
                myResend = Value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                myNightTime = Value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal Value As String)
                myFaxSendCircuitSetting = Value
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property

        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Allocates every child and sets the three flags to "Off", so all Boolean wrappers on a
        ''' new instance read False and Copy or Equals can dereference every member.
        ''' </summary>
        Public Sub New()
            myFaxID = New CFaxID
            myInformation = New CInformation
            myCircuitParameter = New CCircuitParameter
            mySendReceiveMode = New CSendReceiveMode
            myPbx = New CPbx
            myReport = New CFaxPermanentReport
            myFunction = New CFaxPermanentFunction
            myDialIn = New CDialIn
            myRemoteOn = New CRemoteOn
            myMemoryReceive = New CMemoryReceive
            myResend = New CResend
            myCloseReceive = New CCloseReceive
            myNightTime = New CNightTime
            myFaxSender = New CFaxSender
            myPCFaxSendSetting = New CPCFaxSendSetting
            myFaxSendCircuitSetting = COMMON_OFF
            myPCFaxSetting = New CPCFaxSetting
            myReceiveInfoApportion = COMMON_OFF
            mySenderInfoApportion = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Deep copy that depends on each child's Copy; if any child property was set to Nothing,
        ''' the matching .Copy call throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objInfo As New CPermanentFax

            With objInfo
                .FaxID = FaxID.Copy
                .Information = Information.Copy
                .CircuitParameter = CircuitParameter.Copy
                .SendReceiveMode = SendReceiveMode.Copy
                .Pbx = Pbx.Copy
                .Report = Report.Copy
                .FunctionInfo = FunctionInfo.Copy
                .DialIn = DialIn.Copy
                .RemoteOn = RemoteOn.Copy
                .MemoryReceive = MemoryReceive.Copy
                .Resend = Resend.Copy
                .CloseReceive = CloseReceive.Copy
                .NightTime = NightTime.Copy
                .FaxSender = FaxSender.Copy
                .PCFaxSendSetting = PCFaxSendSetting.Copy
                ' Strings are immutable, so sharing the reference gives the same effect as
                ' copying.
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy
                .ReceiveInfoApportion = ReceiveInfoApportion
                .SenderInfoApportion = SenderInfoApportion
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads Object.Equals rather than overriding it, so it runs only when the argument is
        ''' typed as CPermanentFax. It compares member by member in declaration order and stops at
        ''' the first difference; a Nothing argument throws when its members are read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If FaxID.Equals(.FaxID) = False Then Return False
                If Information.Equals(.Information) = False Then Return False
                If CircuitParameter.Equals(.CircuitParameter) = False Then Return False
                If SendReceiveMode.Equals(.SendReceiveMode) = False Then Return False
                If Pbx.Equals(.Pbx) = False Then Return False
                If Report.Equals(.Report) = False Then Return False
                If FunctionInfo.Equals(.FunctionInfo) = False Then Return False
                If DialIn.Equals(.DialIn) = False Then Return False
                If RemoteOn.Equals(.RemoteOn) = False Then Return False
                If MemoryReceive.Equals(.MemoryReceive) = False Then Return False
                If Resend.Equals(.Resend) = False Then Return False
                If CloseReceive.Equals(.CloseReceive) = False Then Return False
                If NightTime.Equals(.NightTime) = False Then Return False
                If FaxSender.Equals(.FaxSender) = False Then Return False
                If PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then Return False
                ' Compared as raw text, so "" and "Off" count as different here even though
                ' IsFaxSendCircuitSetting reads both as False.
                If FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False Then Return False
                If PCFaxSetting.Equals(.PCFaxSetting) = False Then Return False
                If ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then Return False
                If SenderInfoApportion.Equals(.SenderInfoApportion) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Not serialized; it only maps to the ReceiveInfoApportion string. The getter leaves the
        ''' field untouched, unlike IsFaxSendCircuitSetting, which rewrites an empty value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or "" reads as False without being normalized, so a later Equals still
                ' sees the original empty value.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" gives True; any other value, including "ON", gives
                ' False.
                If myReceiveInfoApportion.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as EnableReceiveInfoApportion, applied to SenderInfoApportion; reading
        ''' never modifies the stored string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If
                If mySenderInfoApportion.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of FaxSendCircuitSetting. The getter has a side effect: it replaces an
        ''' empty or Nothing field with "Off" before comparing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Normalizing here changes later comparisons. With this field "" and another
                ' instance holding "Off", Equals returns False before this getter is read and True
                ' after it.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                ' After normalization the field is never Nothing, so calling Equals on it cannot
                ' throw; only exact "On" gives True.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region

#Region " ImageAdjust Class "
    ''' <summary>
    ''' Image adjustment settings: one density-shift child and three level strings. There is no
    ''' XmlType attribute, so XmlSerializer uses the class name as the type name.
    ''' </summary>
    Public Class CPermanentImageAdjust
        Private myDensityShift As CDensityShift
        Private myLevelType As String
        Private myAeLevel As String
        Private myAcsLevel As String

        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' The level strings start as "" rather than Nothing, so the String.Equals calls in Equals
        ''' do not throw on a new instance.
        ''' </summary>
        Public Sub New()
            myDensityShift = New CDensityShift
            myLevelType = ""
            myAeLevel = ""
            myAcsLevel = ""
        End Sub

        ''' <summary>
        ''' DensityShift is copied through its own Copy; the three strings are shared, which is safe
        ''' only because strings are immutable.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust

            With objInfo
                .DensityShift = DensityShift.Copy
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks DensityShift first, then the three strings with ordinal, case-sensitive
        ''' comparison. A Nothing string on this side throws, while a Nothing on the other side only
        ''' yields False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If DensityShift.Equals(.DensityShift) = False Then Return False
                If LevelType.Equals(.LevelType) = False Then Return False
                If AeLevel.Equals(.AeLevel) = False Then Return False
                If AcsLevel.Equals(.AcsLevel) = False Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region " Power Class "
    ''' <summary>
    ''' Power-saving settings serialized under the type name "Power"; four child objects and five
    ''' strings, three of which also have Boolean wrappers.
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        Private mySavePowerKey As String
        Private myFaxPowerSave As String
        Private myAutoPowerOff As CAutoPowerOff
        Private myFaxScanPowerSave As String
        Private myPowerKeySwitch As String
        Private myDeepSleep As CDeepSleep
        Private myElectrostaticSensor As String

        ''' <summary>
        ''' Public so callers can test SavePowerKey against the same text the constructor uses; a
        ''' new instance starts with the LowPower value.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' Public On/Off values used by the three Boolean wrappers below and by the constructor
        ''' defaults.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Public values for PowerKeySwitch; the constructor defaults to the SubPowerOff value.
        ''' </summary>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As CLowPower)
                myLowPower = Value
            End Set
        End Property

        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        ''' <summary>Setting of Savepower key</summary>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property

        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property

        Public Property AutoPowerOff() As CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property

        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property

        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property

        Public Property DeepSleep() As CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets every child and string, so Copy and Equals on a new instance do not meet Nothing;
        ''' all three Is... wrappers start as False.
        ''' </summary>
        Public Sub New()
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
            mySavePowerKey = SavePowerKey_LowPower
            myFaxPowerSave = COMMON_OFF
            myAutoPowerOff = New CAutoPowerOff
            myFaxScanPowerSave = COMMON_OFF
            myPowerKeySwitch = PowerKeySwitch_SubPowerOff
            myDeepSleep = New CDeepSleep
            myElectrostaticSensor = COMMON_OFF
        End Sub

        ''' <summary>
        ''' The Me. qualifiers behave the same as the unqualified calls in the other Copy methods;
        ''' the four child objects are deep copied through their own Copy, and the strings are
        ''' shared.
        ''' </summary>
        Public Function Copy() As CPower
            Dim objInfo As New CPower

            With objInfo
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
                .AutoPowerOff = Me.AutoPowerOff.Copy
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch
                .DeepSleep = Me.DeepSleep.Copy
                .ElectrostaticSensor = Me.ElectrostaticSensor
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Member-wise comparison in declaration order that stops at the first difference; the
        ''' string members use ordinal String.Equals, so "off" and "Off" count as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then Return False
                If Me.SleepMode.Equals(.SleepMode) = False Then Return False
                If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
                If Me.FaxPowerSave.Equals(.FaxPowerSave) = False Then Return False
                If Me.AutoPowerOff.Equals(.AutoPowerOff) = False Then Return False
                If Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) = False Then Return False
                If Me.PowerKeySwitch.Equals(.PowerKeySwitch) = False Then Return False
                If Me.DeepSleep.Equals(.DeepSleep) = False Then Return False
                If Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of FaxPowerSave. Like IsFaxSendCircuitSetting, reading it rewrites an empty
        ''' or Nothing field to "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' After this step the field always holds text, so the Equals call below cannot
                ' throw, and later Equals comparisons see "Off" instead of "".
                If Me.myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                If Me.myFaxPowerSave.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myFaxPowerSave = COMMON_ON
                Else
                    Me.myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same read-normalizes pattern as IsFaxPowerSave, applied to FaxScanPowerSave.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                If Me.myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If Me.myFaxScanPowerSave.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myFaxScanPowerSave = COMMON_ON
                Else
                    Me.myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern for ElectrostaticSensor: an empty value becomes "Off" on read, and only
        ''' exact "On" reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                If Me.myElectrostaticSensor Is Nothing OrElse Me.myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If Me.myElectrostaticSensor.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myElectrostaticSensor = COMMON_ON
                Else
                    Me.myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region

#Region " PrintSetting Class "
    ''' <summary>
    ''' Print settings that group the language-specific setting children, USB print, driver password
    ''' settings and one string flag. It has no XmlType attribute, so it is serialized under its
    ''' class name.
    ''' </summary>
    Public Class CPrintSetting
        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint
        Private myPswcDirectPrint As String
        Private myDriverPasswordSetting As CDriverPasswordSetting

        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As CPclSetting)
                myPclSetting = Value
            End Set
        End Property

        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As CPsSetting)
                myPsSetting = Value
            End Set
        End Property

        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property

        Public Sub New()
            myGeneralSetting = New CGeneralSetting
            myPclSetting = New CPclSetting
            myPsSetting = New CPsSetting
            myTiffSetting = New CTiffSetting
            myUsbPrint = New CUsbPrint
            ' Assigned through the property rather than the field; the effect is the same. The
            ' default is "", not "Off", which matters for IsPswcDirectPrint below.
            Me.PswcDirectPrint = ""
            myDriverPasswordSetting = New CDriverPasswordSetting
        End Sub

        ''' <summary>
        ''' The child settings are deep copied through their own Copy; PswcDirectPrint is shared as
        ''' an immutable string.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting

            With objInfo
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares PswcDirectPrint as raw text, so "" and "On" differ here even though
        ''' IsPswcDirectPrint reads both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If Me.PclSetting.Equals(.PclSetting) = False Then Return False
                If Me.PsSetting.Equals(.PsSetting) = False Then Return False
                If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
                If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
                If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then Return False
                If Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of PswcDirectPrint. It uses the opposite default from the other wrappers in
        ''' this file: only "Off" counts as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' VB string = treats Nothing as "", and with the default binary compare it is
                ' case-sensitive. So "", Nothing, "On" and "off" all read as True, and a freshly
                ' constructed CPrintSetting reports True until the setter runs.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes exact "On" or "Off", so after any assignment the
                ' getter's result matches the value that was set.
                If Value = True Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

    End Class
#End Region

End Namespace
