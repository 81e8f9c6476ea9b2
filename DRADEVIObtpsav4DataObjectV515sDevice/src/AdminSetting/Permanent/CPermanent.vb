' Holds a device's permanent administrator settings for the operation panel, paper feed trays,
' fax, internet fax and image adjustment as data classes shaped for XmlSerializer. Each class
' keeps its values in private fields with defaults set at construction and exposes them through
' read/write properties. Copy builds a new instance from copies of nested setting objects and the
' same string values. A typed Equals compares member by member and stops at the first difference.
' Switch states are stored as text such as "On"/"Off" or "True"/"False", and the fax and internet
' fax classes add Boolean properties marked XmlIgnore that translate that text, so only the string
' form reaches the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
#Region "Panel"
    ''' <summary>
    ''' Panel settings covering reset behavior, initial mode, display choices, language and
    ''' measurement unit. Nested settings start as fresh default objects and string settings start
    ''' empty, except DisplayJamCode, which starts as "Off". A setter can replace any member, even
    ''' with Nothing. Copy and Equals then need every member on this side to be non-Nothing, because
    ''' they dereference each one directly.
    ''' </summary>
    Public Class CPanel
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' AdfReset, AutoClearByUser, JobDisplay and CopyDisplay are free text with no constants
        ''' here, and their setters store any value unchanged.
        ''' </summary>
        Private myAdfReset As String = ""
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        Private myInitialMode As New CInitialMode
        Private myScanDisplay As New CScanDisplay
        Private myFaxDisplay As New CFaxDisplay
        Private myJobDisplay As String = ""
        Private myCopyDisplay As String = ""
        Private myLanguage As String = ""
        Private myUnit As String = ""
        ''' <summary>
        ''' Uses this class's public COMMON_OFF, so a new panel reports jam codes as "Off" rather
        ''' than as an empty string.
        ''' </summary>
        Private myDisplayJamCode As String = COMMON_OFF

#Region " " '////////////////////////////////////////////////////////////////////////////////////
        '############################################################################################
        'DEFINES
        '############################################################################################
        ' //////////////////////////////////////////////////////////////////////////////////////////////
        ' UNIT DEFINES
        ' //////////////////////////////////////////////////////////////////////////////////////////////
        ' Unit_Metric: ї@ї[ї𠅊BĒPI
        ' Unit_Inch:   pC`DĒEĒP
        ' Unit_InchFraction:   pC`C  CĒEĒP

        Public Const Unit_Metric As String = "Metric"
        ''' <summary>
        ''' Named values available for Unit, though the Unit setter does not check against them.
        ''' Equals compares strings ordinally and case-sensitively, so "inch" and "Inch" count as
        ''' different.
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        ' //////////////////////////////////////////////////////////////////////////////////////////////
        ' Common
        ' //////////////////////////////////////////////////////////////////////////////////////////////
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Switch text used by the panel's string settings. CPermanentFax declares its own private
        ''' pair with the same text, so both classes write identical "On"/"Off" values.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        ' //////////////////////////////////////////////////////////////////////////////////////////////
#End Region '////////////////////////////////////////////////////////////////////////////////////

#Region " ----- Public Property ----- "
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property

        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property

        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored exactly as given; the Unit_ constants above are the named values for it, and a
        ''' new panel holds an empty string here.
        ''' </summary>
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property

#End Region

#Region " ----- Public Method ----- "
        ''' <summary>
        ''' Builds an independent panel. The new instance's default nested objects are replaced by
        ''' copies made by each nested type's own Copy. Strings are assigned directly because .NET
        ''' strings are immutable, so a later change through one panel's setter cannot show up in
        ''' the other.
        ''' </summary>
        Function Copy() As CPanel
            Dim ret As New CPanel

            With ret
                ' Each nested Copy call needs the source member to be non-Nothing; a member set to
                ' Nothing ends the copy with a NullReferenceException.
                .SystemAutoReset = Me.SystemAutoReset.Copy()
                .AutoReset = Me.AutoReset.Copy()
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy()
                .AutoClearByUser = Me.AutoClearByUser
                .InitialMode = Me.InitialMode.Copy()
                .ScanDisplay = Me.ScanDisplay.Copy()
                .FaxDisplay = Me.FaxDisplay.Copy()
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .Unit = Me.Unit
                .DisplayJamCode = Me.DisplayJamCode
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Value comparison with another panel. It checks members in declaration order, returns
        ''' False at the first mismatch, and returns True only when all thirteen match. Nested
        ''' members use their own types' Equals, and strings use String.Equals, which is ordinal and
        ''' case-sensitive. objInfo must not be Nothing, because its members are read inside the
        ''' With block.
        ''' </summary>
        Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                If Me.SystemAutoReset.Equals(.SystemAutoReset) = False Then
                    Return False
                End If
                If Me.AutoReset.Equals(.AutoReset) = False Then
                    Return False
                End If
                ' String members are compared with the instance Equals on this side, so this
                ' side's value must be non-Nothing. An empty string equals only another empty
                ' string, and Nothing on the other side gives False.
                If Me.AdfReset.Equals(.AdfReset) = False Then
                    Return False
                End If
                If Me.NextJobReset.Equals(.NextJobReset) = False Then
                    Return False
                End If
                If Me.AutoClearByUser.Equals(.AutoClearByUser) = False Then
                    Return False
                End If
                If Me.InitialMode.Equals(.InitialMode) = False Then
                    Return False
                End If
                If Me.ScanDisplay.Equals(.ScanDisplay) = False Then
                    Return False
                End If
                If Me.FaxDisplay.Equals(.FaxDisplay) = False Then
                    Return False
                End If
                If Me.JobDisplay.Equals(.JobDisplay) = False Then
                    Return False
                End If
                If Me.CopyDisplay.Equals(.CopyDisplay) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
                If Me.Unit.Equals(.Unit) = False Then
                    Return False
                End If
                If Me.DisplayJamCode.Equals(.DisplayJamCode) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
#End Region

#Region "PaperFeedTray"
    ''' <summary>
    ''' Paper feed tray settings held as one collection of per-tray settings. Copy and Equals pass
    ''' the whole job to the collection's own Copy and Equals.
    ''' </summary>
    Public Class CPaperFeedTray
        Private myTraySettingList As New CTraySettingCollection
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

#Region " ----- Public Method ----- "
        Public Function Copy() As CPaperFeedTray
            Dim ret As New CPaperFeedTray

            With ret
                ' The fresh default collection of the new instance is discarded and replaced by
                ' the collection's own copy.
                .TraySettingList = Me.TraySettingList.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Returns True exactly when the two tray collections report equal; how trays are matched
        ''' and ordered is decided by the collection's Equals.
        ''' </summary>
        Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If Me.TraySettingList.Equals(.TraySettingList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
    End Class
#End Region

#Region " Fax "
    ''' <summary>
    ''' Permanent fax settings; XmlType makes the serializer use the type name "Fax" instead of the
    ''' class name. It holds nested setting groups, including a second Forwarding and a second
    ''' PCFaxSetting kept as separate instances. It also holds two apportion switches stored as
    ''' text, each with a Boolean view for code.
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        Private myFaxID As New CFaxID
        Private myInformation As New CInformation
        Private myCircuitParameter As New CCircuitParameter
        Private mySendReceiveMode As New CSendReceiveMode
        Private myPbx As New CPbx
        Private myReport As New CFaxPermanentReport
        Private myFunction As New CFaxPermanentFunction
        Private myForwarding As New CForwarding
        Private myDialIn As New CDialIn
        Private myRemoteOn As New CRemoteOn
        Private myMemoryReceive As New CMemoryReceive
        Private myResend As New CResend
        Private myCloseReceive As New CCloseReceive
        Private myMultiLinesSetting As New CMultiLinesSetting
        Private myNightTime As New CNightTime
        Private myFaxSender As New CFaxSender
        Private myPCFaxSetting As New CPCFaxSetting
        ''' <summary>
        ''' Starts as "Off", so EnableReceiveInfoApportion reads False on a new object.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' No initializer, so a new object holds Nothing here. Equals uses the shared String.Equals
        ''' for this member, which treats two Nothing values as equal and Nothing against any string
        ''' as unequal. Copy carries the Nothing across unchanged.
        ''' </summary>
        Private mySenderInfoApportion As String
        ''' <summary>
        ''' The second forwarding and PC fax groups are copied and compared on their own,
        ''' independent of Forwarding and PCFaxSetting.
        ''' </summary>
        Private myForwarding2 As New CForwarding
        Private myPCFaxSetting2 As New CPCFaxSetting
        ''' <summary>
        ''' Private constants that, inside this class, hide the same-named public ones on CPanel;
        ''' the apportion fields and their Boolean properties use these.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#Region " ----- Public Method ----- "
        ''' <summary>
        ''' Produces an independent fax settings object. Every nested group, including Forwarding2
        ''' and PCFaxSetting2, goes through its own Copy, and the two apportion strings are assigned
        ''' directly. Every nested member on this side must be non-Nothing for the copy to complete.
        ''' </summary>
        Function Copy() As CPermanentFax
            Dim ret As New CPermanentFax

            With ret
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy()
                .CircuitParameter = Me.CircuitParameter.Copy()
                .SendReceiveMode = Me.SendReceiveMode.Copy()
                .Pbx = Me.Pbx.Copy()
                .Report = Me.Report.Copy()
                ' FunctionInfo is backed by the field myFunction; the property name differs from
                ' the serialized element name "Function".
                .FunctionInfo = Me.FunctionInfo.Copy()
                .Forwarding = Me.Forwarding.Copy()
                .DialIn = Me.DialIn.Copy()
                .RemoteOn = Me.RemoteOn.Copy()
                .MemoryReceive = Me.MemoryReceive.Copy()
                .Resend = Me.Resend.Copy()
                .CloseReceive = Me.CloseReceive.Copy()
                .MultiLinesSetting = Me.MultiLinesSetting.Copy()
                .NightTime = Me.NightTime.Copy()
                .FaxSender = Me.FaxSender.Copy()
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Compares all 21 members in declaration order and returns False at the first difference.
        ''' Nested groups use their own Equals, ReceiveInfoApportion uses the instance
        ''' String.Equals, and SenderInfoApportion uses the shared form. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Function Equals(ByVal objInfo As CPermanentFax) As Boolean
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
                If Me.PCFaxSetting.Equals(.PCFaxSetting) = False Then
                    Return False
                End If
                ' The instance Equals here needs this side's ReceiveInfoApportion to be
                ' non-Nothing; it starts as "Off", unlike SenderInfoApportion below.
                If Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then
                    Return False
                End If
                ' The shared String.Equals accepts Nothing on either side. So two fresh objects
                ' compare equal here even though neither has a value, while Nothing against "Off"
                ' compares unequal.
                If String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) = False Then
                    Return False
                End If
                If Me.Forwarding2.Equals(.Forwarding2) = False Then
                    Return False
                End If
                If Me.PCFaxSetting2.Equals(.PCFaxSetting2) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " ----- Public Property ----- "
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
        ''' XmlSerializer reads and writes this property as the element "Function", while code
        ''' refers to it as FunctionInfo.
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
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding = Value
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
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                myMultiLinesSetting = Value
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
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Raw text form that is serialized; EnableReceiveInfoApportion gives the Boolean reading
        ''' of the same field.
        ''' </summary>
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
        ''' A separate CForwarding instance from Forwarding; replacing one does not affect the other
        ''' unless the same object is assigned to both.
        ''' </summary>
        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding2 = Value
            End Set
        End Property
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

#End Region

#Region " ----- Get/Set Bool Property for Serialize ----- "
        ''' <summary>
        ''' Boolean view of ReceiveInfoApportion for code. XmlIgnore keeps it out of the XML, so the
        ''' field is written only once, as text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and empty text both read as False without changing the field.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If
                ' Only the exact, case-sensitive text "On" counts as True, so "on", "ON" or any
                ' other value reads False. For example, "Off" reads False, and setting True then
                ' stores "On".
                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes one of the two constants, so after any assignment through this
                ' property the field is neither Nothing nor empty.
                If value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same text-to-Boolean mapping as EnableReceiveInfoApportion, applied to
        ''' SenderInfoApportion. Because that field starts as Nothing, a new object reads False here
        ''' until something assigns it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Handles the Nothing that this field holds on a fresh object before the instance
                ' Equals call below dereferences it.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If
                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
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
#End Region

    End Class
#End Region

#Region " Ifax "
    ''' <summary>
    ''' Internet fax settings serialized under the type name "Ifax". The enable flag is stored as
    ''' "True"/"False" text, while the content-type switch uses "On"/"Off". Each has its own Boolean
    ''' view, and those views convert the text differently.
    ''' </summary>
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' Holds Boolean text rather than On/Off. IsEnable converts it with CBool and writes it
        ''' back with CStr, giving "True" or "False".
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults come from the class constants: us_ascii for CharSet and UltraSuperFine for
        ''' MaxResolutionSetting.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_UltraSuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' File size kept as text, starting at "0". Nothing in this class parses it as a number,
        ''' and Equals compares the text, so "0" and "00" differ.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability
        ''' <summary>
        ''' Starts as "Off"; IsContentTypeAddition also rewrites an empty or Nothing value to "Off"
        ''' whenever it is read.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF


#Region " " '//////////////////////////////////////////////////////////////////////////////////////
        ''' <summary>
        ''' Character set names available for CharSet; the CharSet setter accepts any string.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        'MaxResolutionSetting
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Public switch text for ContentTypeAddition, with the same values as CPanel's pair.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region '//////////////////////////////////////////////////////////////////////////////////////

#Region " ----- Public Method ----- "
        ''' <summary>
        ''' Copies MdnDsn, Report and MachineReceptionAbility through their own Copy and assigns the
        ''' five string members directly. The three nested members must be non-Nothing on this side.
        ''' </summary>
        Function Copy() As CPermanentIfax
            Dim ret As New CPermanentIfax

            With ret
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Compares eight members in order and stops at the first difference. Every comparison is
        ''' an instance call on this side, so each member here must be non-Nothing, and so must
        ''' objInfo. Enable compares as text, so "True" and "true" are unequal even though IsEnable
        ''' reads both as True.
        ''' </summary>
        Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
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
#End Region

#Region " ----- Public Property ----- "
        ''' <summary>
        ''' The text that IsEnable parses; assigning here bypasses that conversion, so any string is
        ''' stored.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property
#End Region

#Region " ----- Get/Set Bool Property for Serialize ----- "
        ''' <summary>
        ''' Boolean view of Enable that XmlIgnore keeps out of the XML; only the text field is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
      Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text. It accepts "True" and "False" in any letter case, and it
                ' accepts numeric strings, where any non-zero value is True. Other text, including
                ' an empty string, raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", which matches the default and the
                ' text that CBool reads back.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ContentTypeAddition, kept out of the XML by XmlIgnore.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing field is replaced with "Off"
                ' before the check. After a read, Equals and serialization therefore see "Off"
                ' instead of the earlier empty value.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                ' Only the exact text "On" reads True; any other value, including "Off" and "on",
                ' reads False.
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

#Region " Image Adjust "
    ''' <summary>
    ''' Image adjustment settings: a nested density shift plus LevelType, AeLevel and AcsLevel,
    ''' which are kept as text and start empty.
    ''' </summary>
    Public Class CPermanentImageAdjust
        Private myDensityShift As New CDensityShift
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

#Region " ----- Public Method ----- "
        ''' <summary>
        ''' Copies the density shift through its own Copy and the three level strings by assignment;
        ''' DensityShift must be non-Nothing on this side.
        ''' </summary>
        Function Copy() As CPermanentImageAdjust
            Dim ret As New CPermanentImageAdjust

            With ret
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Member-by-member comparison in the order DensityShift, LevelType, AeLevel, AcsLevel,
        ''' where the first difference returns False. The three strings must be non-Nothing on this
        ''' side, which holds for new objects because they start empty.
        ''' </summary>
        Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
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

#Region " ----- Public Property ----- "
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

#End Region
    End Class
#End Region

End Namespace
