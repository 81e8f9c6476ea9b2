' Defines four XML-serializable data objects for permanent device settings: fax, internet fax,
' image adjustment and network fax. Each holds nested parameter objects created when its fields
' are declared, plus some settings stored as "On"/"Off" or "True"/"False" text. Copy builds a new
' instance and fills it with the results of each nested object's Copy and with the same strings.
' Equals compares member by member in the same order as Copy and returns False at the first
' difference. Boolean wrapper properties marked XmlIgnore convert those strings for callers, so
' only the string form is serialized.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports PERMANENT_PARAMETER = DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses the type name Fax for this class instead of the class name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "Class member"
        ''' <summary>
        ''' Every nested parameter object is created here at declaration, so Copy and Equals can
        ''' dereference each one without a check unless a caller assigns Nothing through a setter.
        ''' </summary>
        Private myFaxID As PERMANENT_PARAMETER.CFaxID = New PERMANENT_PARAMETER.CFaxID()
        Private myInformation As PERMANENT_PARAMETER.CInformation = New PERMANENT_PARAMETER.CInformation()
        Private myCircuitParameter As PERMANENT_PARAMETER.CCircuitParameter = New PERMANENT_PARAMETER.CCircuitParameter()
        Private mySendReceiveMode As PERMANENT_PARAMETER.CSendReceiveMode = New PERMANENT_PARAMETER.CSendReceiveMode()
        Private myPbx As PERMANENT_PARAMETER.CPbx = New PERMANENT_PARAMETER.CPbx()
        Private myReport As PERMANENT_PARAMETER.CFaxPermanentReport = New PERMANENT_PARAMETER.CFaxPermanentReport()
        Private myFunction As PERMANENT_PARAMETER.CFaxPermanentFunction = New PERMANENT_PARAMETER.CFaxPermanentFunction()
        Private myForwarding As PERMANENT_PARAMETER.CForwarding = New PERMANENT_PARAMETER.CForwarding()
        Private myDialIn As PERMANENT_PARAMETER.CDialIn = New PERMANENT_PARAMETER.CDialIn()
        Private myRemoteOn As PERMANENT_PARAMETER.CRemoteOn = New PERMANENT_PARAMETER.CRemoteOn()
        Private myMemoryReceive As PERMANENT_PARAMETER.CMemoryReceive = New PERMANENT_PARAMETER.CMemoryReceive()
        Private myResend As PERMANENT_PARAMETER.CResend = New PERMANENT_PARAMETER.CResend()
        Private myCloseReceive As PERMANENT_PARAMETER.CCloseReceive = New PERMANENT_PARAMETER.CCloseReceive()
        Private myMultiLinesSetting As PERMANENT_PARAMETER.CMultiLinesSetting = New PERMANENT_PARAMETER.CMultiLinesSetting()
        Private myNightTime As PERMANENT_PARAMETER.CNightTime = New PERMANENT_PARAMETER.CNightTime()
        Private myFaxSender As PERMANENT_PARAMETER.CFaxSender = New PERMANENT_PARAMETER.CFaxSender()
        Private myPCFaxSendSetting As PERMANENT_PARAMETER.CPCFaxSendSetting = New PERMANENT_PARAMETER.CPCFaxSendSetting
        ''' <summary>
        ''' Starts as "Off". The constant can be used here even though it is declared further down,
        ''' because constants do not depend on declaration order.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As PERMANENT_PARAMETER.CPCFaxSetting = New PERMANENT_PARAMETER.CPCFaxSetting()
        ''' <summary>
        ''' Both apportion flags start as "Off" and are read as Booleans through
        ''' EnableReceiveInfoApportion and EnableSenderInfoApportion.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        Private mySenderInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' A second forwarding object of the same type as myForwarding, kept as its own instance;
        ''' Copy and Equals handle it separately, as they do myPCFaxSetting2.
        ''' </summary>
        Private myForwarding2 As PERMANENT_PARAMETER.CForwarding = New PERMANENT_PARAMETER.CForwarding()
        Private myPCFaxSetting2 As PERMANENT_PARAMETER.CPCFaxSetting = New PERMANENT_PARAMETER.CPCFaxSetting()
        Private myFaxImageQualitySetting As PERMANENT_PARAMETER.CFaxImageQualitySetting = New PERMANENT_PARAMETER.CFaxImageQualitySetting()
        ''' <summary>
        ''' Flag strings are compared with String.Equals, which is ordinal and case-sensitive, so
        ''' only exactly "On" counts as on.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Base member"
        ''' <summary>
        ''' The setters here and below accept Nothing; after that, Copy and Equals throw when they
        ''' reach that member.
        ''' </summary>
        Public Overloads Property FaxID() As PERMANENT_PARAMETER.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CFaxID)
                myFaxID = Value
            End Set
        End Property

        Public Overloads Property Information() As PERMANENT_PARAMETER.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CInformation)
                myInformation = Value
            End Set
        End Property

        Public Overloads Property CircuitParameter() As PERMANENT_PARAMETER.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        Public Overloads Property SendReceiveMode() As PERMANENT_PARAMETER.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        Public Overloads Property Pbx() As PERMANENT_PARAMETER.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CPbx)
                myPbx = Value
            End Set
        End Property
#End Region

#Region "Permanent"
        Public Property Report() As PERMANENT_PARAMETER.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized under the element name Function, not FunctionInfo, so the XML element stays
        ''' Function whatever the property is called while this attribute is present.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As PERMANENT_PARAMETER.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        Public Property Forwarding() As PERMANENT_PARAMETER.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As PERMANENT_PARAMETER.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As PERMANENT_PARAMETER.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As PERMANENT_PARAMETER.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As PERMANENT_PARAMETER.CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As PERMANENT_PARAMETER.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As PERMANENT_PARAMETER.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As PERMANENT_PARAMETER.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CNightTime)
                myNightTime = value
            End Set
        End Property

        Public Property FaxSender() As PERMANENT_PARAMETER.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        Public Property PCFaxSendSetting() As PERMANENT_PARAMETER.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text that XmlSerializer reads and writes; IsFaxSendCircuitSetting is the Boolean
        ''' view of the same field.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        Public Property PCFaxSetting() As PERMANENT_PARAMETER.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw serialized text; EnableReceiveInfoApportion converts it to and from a Boolean.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw serialized text; EnableSenderInfoApportion converts it to and from a Boolean.
        ''' </summary>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' Copied and compared on its own, apart from Forwarding, even though it has the same type.
        ''' </summary>
        Public Property Forwarding2() As PERMANENT_PARAMETER.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CForwarding)
                myForwarding2 = value
            End Set
        End Property

        Public Property PCFaxSetting2() As PERMANENT_PARAMETER.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As PERMANENT_PARAMETER.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Does no work of its own, because every member already has its default from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region


#Region "Method"
        ''' <summary>
        ''' The new instance's default nested objects are replaced by copies, and the three text
        ''' settings are assigned directly, which is enough because .NET strings are immutable. The
        ''' order of the assignments does not matter, since no member depends on another.
        ''' </summary>
        Public Overloads Function Copy() As CPermanentFax
            Dim objCPermanentFax As CPermanentFax = New CPermanentFax()
            With objCPermanentFax
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
                .Report = Me.Report.Copy
                .FunctionInfo = Me.FunctionInfo.Copy
                .Forwarding = Me.Forwarding.Copy
                .DialIn = Me.DialIn.Copy
                .RemoteOn = Me.RemoteOn.Copy
                .MemoryReceive = Me.MemoryReceive.Copy
                .Resend = Me.Resend.Copy
                .CloseReceive = Me.CloseReceive.Copy
                .MultiLinesSetting = Me.MultiLinesSetting.Copy
                .NightTime = Me.NightTime.Copy
                .FaxSender = Me.FaxSender.Copy
                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return objCPermanentFax
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its members without a check.
        ''' The first mismatch returns False, so later members are not looked at.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Me.FaxID.Equals(.FaxID) = False Then
                    Return False
                End If
                If Me.Information.Equals(.Information) = False Then
                    Return False
                End If
                If Me.CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return False
                End If
                If Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return False
                End If
                If Me.Pbx.Equals(.Pbx) = False Then
                    Return False
                End If
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return False
                End If
                If Me.Forwarding.Equals(.Forwarding) = False Then
                    Return False
                End If
                If Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                If Me.RemoteOn.Equals(.RemoteOn) = False Then
                    Return False
                End If
                If Me.MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return False
                End If
                If Me.Resend.Equals(.Resend) = False Then
                    Return False
                End If
                If Me.CloseReceive.Equals(.CloseReceive) = False Then
                    Return False
                End If
                If Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return False
                End If
                If Me.NightTime.Equals(.NightTime) = False Then
                    Return False
                End If
                If Me.FaxSender.Equals(.FaxSender) = False Then
                    Return False
                End If
                If Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then
                    Return False
                End If
                ' Text settings are compared with instance String.Equals, so this instance's value
                ' must not be Nothing, and "On" and "on" count as different.
                If Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False Then
                    Return False
                End If
                If Me.PCFaxSetting.Equals(.PCFaxSetting) = False Then
                    Return False
                End If
                If Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then
                    Return False
                End If
                If Me.Forwarding2.Equals(.Forwarding2) = False Then
                    Return False
                End If
                If Me.PCFaxSetting2.Equals(.PCFaxSetting2) = False Then
                    Return False
                End If
                If Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then
                    Return False
                End If
                If Me.SenderInfoApportion.Equals(.SenderInfoApportion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of ReceiveInfoApportion that XmlSerializer skips. The getter returns True
        ''' only for exactly "On"; Nothing, empty text, "Off" and "on" all give False. The setter
        ''' always stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Checking for Nothing and zero length first keeps Equals from being called on a
                ' Nothing string.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                Else
                    If myReceiveInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works the same way as EnableReceiveInfoApportion, but on SenderInfoApportion; it is not
        ''' serialized either.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                Else
                    If mySenderInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of FaxSendCircuitSetting that is not serialized. Unlike the two Enable
        ''' properties, its getter can change the stored field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Nothing or empty text is overwritten with "Off" before the comparison. Reading
                ' this property can therefore turn "" into "Off" and change what Equals later
                ' reports against another instance that still holds "".
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If

                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' This setter only ever stores "On" or "Off".
                If value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Internet fax settings, serialized with the type name Ifax. Enable holds "True"/"False" text
    ''' read through IsEnable, while ContentTypeAddition holds "On"/"Off" text read through
    ''' IsContentTypeAddition.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

#Region "Class member define"
        ''' <summary>
        ''' Text form of a Boolean. IsEnable parses it with CBool, so it has to stay text that CBool
        ''' accepts.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults come from the public constants below: character set us_ascii and resolution
        ''' SuperFine.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As PERMANENT_PARAMETER.CMdnDsn = New PERMANENT_PARAMETER.CMdnDsn
        ''' <summary>
        ''' Kept as text with default "0"; Copy and Equals treat it as a string, so "0" and "00"
        ''' count as different sizes.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New PERMANENT_PARAMETER.CIfaxPermanentReport()
        Private myMachineReceptionAbility As New PERMANENT_PARAMETER.CIfaxModeCapability
        Private myContentTypeAddition As String = COMMON_OFF

        ''' <summary>
        ''' Public constants for the values CharSet and MaxResolutionSetting are given, plus the
        ''' On/Off text used by ContentTypeAddition. The setters do not check against them, so any
        ''' string can be stored.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>
        ''' These are separate from the private COMMON_ON and COMMON_OFF in CPermanentFax, though
        ''' they hold the same text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Common setting"
        ''' <summary>
        ''' Raw serialized text; IsEnable is the Boolean view.
        ''' </summary>
        Public Overloads Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Overloads Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        Public Overloads Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Public Overloads Property MdnDsn() As PERMANENT_PARAMETER.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        Public Overloads Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property
#End Region

#Region "Permanent"
        Public Property Report() As PERMANENT_PARAMETER.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Overloads Property MachineReceptionAbility() As PERMANENT_PARAMETER.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As PERMANENT_PARAMETER.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Strings are copied by assignment and the three nested objects through their Copy,
        ''' overwriting the field defaults of the new instance.
        ''' </summary>
        Public Overloads Function Copy() As CPermanentIfax
            Dim sPermanentIfax As CPermanentIfax = New CPermanentIfax()
            With sPermanentIfax
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return sPermanentIfax
        End Function

        ''' <summary>
        ''' objInfo, and this instance's string members, must not be Nothing. Text is compared
        ''' case-sensitively, so a CharSet of "US_ASCII" differs from "us_ascii".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.CharSet.Equals(.CharSet) = False Then
                    Return False
                End If
                If Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
                    Return False
                End If
                If Me.MdnDsn.Equals(.MdnDsn) = False Then
                    Return False
                End If
                If Me.FileSize.Equals(.FileSize) = False Then
                    Return False
                End If
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
                    Return False
                End If
                If Me.ContentTypeAddition.Equals(.ContentTypeAddition) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable that XmlSerializer skips.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" and "False" in any letter case, and text it cannot convert
                ' raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so any value written here reads back
                ' through CBool.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ContentTypeAddition that is not serialized; it is True only for exactly
        ''' "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' As in IsFaxSendCircuitSetting, reading the property rewrites Nothing or empty
                ' text to "Off".
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Image adjustment settings: a nested density-shift object plus three text levels. No XmlType
    ''' is set, so XmlSerializer uses the class name.
    ''' </summary>
    Public Class CPermanentImageAdjust

#Region "Class member"
        Private myDensityShift As PERMANENT_PARAMETER.CDensityShift = New PERMANENT_PARAMETER.CDensityShift()
        ''' <summary>
        ''' The text levels start as empty strings, not Nothing, so Equals can call String.Equals on
        ''' a fresh instance.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""
#End Region

#Region "Base member"

        Public Overloads Property DensityShift() As PERMANENT_PARAMETER.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        Public Overloads Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        Public Overloads Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        Public Overloads Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' The density shift is copied through its Copy, and the three strings are shared by
        ''' assignment.
        ''' </summary>
        Public Overloads Function Copy() As CPermanentImageAdjust
            Dim objCPermanentImageAdjust As CPermanentImageAdjust = New CPermanentImageAdjust()
            With objCPermanentImageAdjust
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objCPermanentImageAdjust
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The density shift is compared first, then LevelType,
        ''' AeLevel and AcsLevel as case-sensitive text.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Me.DensityShift.Equals(.DensityShift) = False Then
                    Return False
                End If
                If Me.LevelType.Equals(.LevelType) = False Then
                    Return False
                End If
                If Me.AeLevel.Equals(.AeLevel) = False Then
                    Return False
                End If
                If Me.AcsLevel.Equals(.AcsLevel) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' A network fax report and settings pair, both created at field declaration. The report is
    ''' exposed as NetworkFaxReport, and no XmlType attribute is set.
    ''' </summary>
    Public Class CPermanentNetworkFax

#Region "Class member"

        Private myNetworkFaxReport As PERMANENT_PARAMETER.CNetworkFaxReport = New PERMANENT_PARAMETER.CNetworkFaxReport()
        Private myNetworkFaxSetting As PERMANENT_PARAMETER.CNetworkFaxSetting = New PERMANENT_PARAMETER.CNetworkFaxSetting()
#End Region

#Region "Base member"

        Public Overloads Property NetworkFaxReport() As PERMANENT_PARAMETER.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property

        Public Overloads Property NetworkFaxSetting() As PERMANENT_PARAMETER.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As PERMANENT_PARAMETER.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Both defaults from the field initializers are replaced by copies.
        ''' </summary>
        Public Overloads Function Copy() As CPermanentNetworkFax
            Dim objCPermanentNetworkFax As CPermanentNetworkFax = New CPermanentNetworkFax()
            With objCPermanentNetworkFax
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objCPermanentNetworkFax
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The report is compared first and then the settings, and the
        ''' first difference returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then
                    Return False
                End If
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
