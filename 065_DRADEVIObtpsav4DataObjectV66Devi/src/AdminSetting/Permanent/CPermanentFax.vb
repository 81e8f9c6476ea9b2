' Four XML-serializable classes hold permanent admin settings: fax, Ifax, image adjustment and
' network fax. Each class keeps nested setting objects and plain strings behind simple properties.
' Copy builds a new instance by calling Copy on every nested object and assigning the strings
' directly. Equals compares the same members in a fixed order and returns False at the first
' mismatch. On/off flags are stored as text ("On"/"Off", or "True"/"False" for Ifax Enable), so
' the text is what gets serialized. Boolean wrapper properties marked XmlIgnore convert between
' that text and Boolean for callers.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' The serializer names this type "Fax" in XML rather than using the class name, so renaming
    ''' the class does not change the serialized form.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "Constant Definition"

        ''' <summary>
        ''' These are the only two values the Boolean wrapper setters write. The wrapper getters
        ''' compare against COMMON_ON with an ordinal, case-sensitive String.Equals, so a stored
        ''' "on" reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region " Member Variable "
        ''' <summary>
        ''' Every nested setting object is created here. A new instance therefore starts with no
        ''' Nothing members, which Copy and Equals rely on because they dereference each one without
        ''' a check.
        ''' </summary>
        Private myFaxID As New CFaxID()
        Private myInformation As New CInformation()
        Private myCircuitParameter As New CCircuitParameter()
        Private mySendReceiveMode As New CSendReceiveMode()
        Private myPbx As New CPbx()
        Private myReport As New CFaxPermanentReport()
        ''' <summary>
        ''' Exposed through the FunctionInfo property, whose XmlElement attribute keeps the
        ''' serialized element name "Function".
        ''' </summary>
        Private myFunction As New CFaxPermanentFunction()
        Private myForwarding As New CForwarding()
        Private myDialIn As New CDialIn()
        Private myRemoteOn As New CRemoteOn()
        Private myMemoryReceive As New CMemoryReceive()
        Private myResend As New CResend()
        Private myCloseReceive As New CCloseReceive()
        Private myMultiLinesSetting As New CMultiLinesSetting()
        Private myNightTime As New CNightTime()
        Private myFaxSender As New CFaxSender()
        Private myPCFaxSendSetting As New CPCFaxSendSetting()
        ''' <summary>
        ''' Defaults to "Off". IsFaxSendCircuitSetting also resets this field to "Off" when it finds
        ''' it Nothing or empty.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As New CPCFaxSetting()
        ''' <summary>
        ''' Defaults to "Off" and is read and written as a Boolean through
        ''' EnableReceiveInfoApportion.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' Has no initializer. The constructor sets it to "Off" so that all three flag strings
        ''' start in the same state.
        ''' </summary>
        Private mySenderInfoApportion As String
        ''' <summary>
        ''' A second, independent CForwarding instance. It serializes under the Forwarding2 element
        ''' and is copied and compared separately from myForwarding.
        ''' </summary>
        Private myForwarding2 As New CForwarding()
        ''' <summary>
        ''' A second, independent CPCFaxSetting instance, handled separately from myPCFaxSetting in
        ''' Copy and Equals.
        ''' </summary>
        Private myPCFaxSetting2 As New CPCFaxSetting()
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting()

#End Region

#Region " Property Define "

        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                myFaxID = value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Function
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' This holds the raw text that is serialized. Callers wanting a Boolean use
        ''' IsFaxSendCircuitSetting, which maps only "On" to True.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw "On"/"Off" text. It is serialized as is and interpreted by
        ''' EnableReceiveInfoApportion.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' Raw "On"/"Off" text. It is serialized as is and interpreted by
        ''' EnableSenderInfoApportion.
        ''' </summary>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As CForwarding)
                myForwarding2 = value
            End Set
        End Property

        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Field initializers run before this body, so after construction FaxSendCircuitSetting,
        ''' ReceiveInfoApportion and SenderInfoApportion are all "Off".
        ''' </summary>
        Public Sub New()
            mySenderInfoApportion = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Returns a new CPermanentFax that owns the results of each nested Copy call. Strings are
        ''' shared, which is harmless because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objFax As New CPermanentFax
            With objFax
                ' Each nested member must be non-Nothing here. If a setter was given Nothing, this
                ' call raises NullReferenceException.
                .FaxID = FaxID.Copy()
                .Information = Information.Copy()
                .CircuitParameter = CircuitParameter.Copy()
                .SendReceiveMode = SendReceiveMode.Copy()
                .Pbx = Pbx.Copy()
                .Report = Report.Copy()
                .FunctionInfo = FunctionInfo.Copy()
                .Forwarding = Forwarding.Copy()
                .DialIn = DialIn.Copy()
                .RemoteOn = RemoteOn.Copy()
                .MemoryReceive = MemoryReceive.Copy()
                .Resend = Resend.Copy()
                .CloseReceive = CloseReceive.Copy()
                .MultiLinesSetting = MultiLinesSetting.Copy()
                .NightTime = NightTime.Copy()
                .FaxSender = FaxSender.Copy()
                .PCFaxSendSetting = PCFaxSendSetting.Copy()
                ' Assigned directly rather than copied, because a string needs no Copy call.
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy()
                .ReceiveInfoApportion = ReceiveInfoApportion
                .Forwarding2 = Forwarding2.Copy()
                .PCFaxSetting2 = PCFaxSetting2.Copy()
                .FaxImageQualitySetting = FaxImageQualitySetting.Copy()
                .SenderInfoApportion = SenderInfoApportion
            End With
            Return objFax
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals. It is chosen only when the argument is
        ''' statically typed CPermanentFax; an Object-typed call goes to the inherited Equals.
        ''' objInfo must not be Nothing, since every check reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                ' Members are compared in a fixed order, and the first unequal one ends the method
                ' with False. True is returned only when all 24 members match.
                If (FaxID.Equals(.FaxID) = False) Then Return False
                If (Information.Equals(.Information) = False) Then Return False
                If (CircuitParameter.Equals(.CircuitParameter) = False) Then Return False
                If (SendReceiveMode.Equals(.SendReceiveMode) = False) Then Return False
                If (Pbx.Equals(.Pbx) = False) Then Return False
                If (Report.Equals(.Report) = False) Then Return False
                If (FunctionInfo.Equals(.FunctionInfo) = False) Then Return False
                If (Forwarding.Equals(.Forwarding) = False) Then Return False
                If (DialIn.Equals(.DialIn) = False) Then Return False
                If (RemoteOn.Equals(.RemoteOn) = False) Then Return False
                If (MemoryReceive.Equals(.MemoryReceive) = False) Then Return False
                If (Resend.Equals(.Resend) = False) Then Return False
                If (CloseReceive.Equals(.CloseReceive) = False) Then Return False
                If (MultiLinesSetting.Equals(.MultiLinesSetting) = False) Then Return False
                If (NightTime.Equals(.NightTime) = False) Then Return False
                If (FaxSender.Equals(.FaxSender) = False) Then Return False
                If (PCFaxSendSetting.Equals(.PCFaxSendSetting) = False) Then Return False
                ' This string member must be non-Nothing on this instance or the call throws. A
                ' Nothing on objInfo's side simply yields False. The comparison is ordinal and
                ' case-sensitive, so "On" and "on" differ.
                If (FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False) Then Return False
                If (PCFaxSetting.Equals(.PCFaxSetting) = False) Then Return False
                If (ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False) Then Return False
                If (Forwarding2.Equals(.Forwarding2) = False) Then Return False
                If (PCFaxSetting2.Equals(.PCFaxSetting2) = False) Then Return False
                If (FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False) Then Return False
                If (SenderInfoApportion.Equals(.SenderInfoApportion) = False) Then Return False
            End With
            Return True
        End Function

#Region "Function"

        ''' <summary>
        ''' Enable Receive Info Apportion
        ''' </summary>
        ''' <value>Boolean: </value>
        ''' <returns>Boolean: </returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' A Nothing or empty value reads as False without changing the field, unlike
                ' IsFaxSendCircuitSetting, which writes "Off" back.
                If (myReceiveInfoApportion Is Nothing _
                    OrElse myReceiveInfoApportion.Length = 0) Then
                    Return False
                End If

                ' Only the exact text "On" gives True. Any other text, for example "ON" or "1",
                ' falls through to False.
                If (myReceiveInfoApportion.Equals(COMMON_ON) = True) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter normalizes the field to "On" or "Off". Writing the value read back
                ' therefore replaces any other stored text.
                If (Value = True) Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Enable Sender Info Apportion
        ''' </summary>
        ''' <value>Boolean: </value>
        ''' <returns>Boolean: </returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same mapping as EnableReceiveInfoApportion: Nothing or empty reads as False and
                ' leaves mySenderInfoApportion untouched.
                If (mySenderInfoApportion Is Nothing _
                    OrElse mySenderInfoApportion.Length = 0) Then
                    Return False
                End If

                If (mySenderInfoApportion.Equals(COMMON_ON) = True) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF. A True-then-False sequence leaves "Off",
                ' not the original text.
                If (Value = True) Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' IsFaxSendCircuitSetting
        ''' </summary>
        ''' <value>Boolean: </value>
        ''' <returns>Boolean: </returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Reading this property mutates state. A Nothing or empty field becomes "Off",
                ' which then changes what FaxSendCircuitSetting returns, what gets serialized and
                ' how Equals compares.
                If (String.IsNullOrEmpty(myFaxSendCircuitSetting) = True) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If

                ' After the reset above the field is non-empty, so this call cannot throw. Only
                ' "On" exactly yields True.
                If (myFaxSendCircuitSetting.Equals(COMMON_ON) = True) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical text, so FaxSendCircuitSetting afterwards is exactly "On"
                ' or "Off".
                If (Value = True) Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class


    ''' <summary>
    ''' Serialized under the XML type name "Ifax" instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

#Region "Constant Definition"

        ''' <summary>
        ''' Public so callers can compare or assign CharSet values. The default for a new instance
        ''' is CharSet_us_ascii.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>
        ''' Allowed MaxResolutionSetting texts. A new instance starts at
        ''' MaxResolutionSetting_SuperFine.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>
        ''' Unlike in CPermanentFax, these are public and are used by IsContentTypeAddition.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Member Variable"

        ''' <summary>
        ''' Stores Boolean text ("True"/"False") rather than "On"/"Off". IsEnable converts it with
        ''' CBool and writes it back with CStr.
        ''' </summary>
        Private myEnable As String = "False"
        Private myCharSet As String = CPermanentIfax.CharSet_us_ascii
        Private myMaxResolutionSetting As String = CPermanentIfax.MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' Kept as text with a default of "0". Copy and Equals treat it as an ordinary string, not
        ''' a number.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport()
        Private myMachineReceptionAbility As New CIfaxModeCapability()
        ''' <summary>
        ''' Defaults to "Off" and is read as a Boolean through IsContentTypeAddition.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF

#End Region

#Region " Property Define "

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As CIfaxModeCapability)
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

        ''' <summary>
        ''' All defaults come from the field initializers, so the constructor body has nothing to
        ''' set.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are assigned directly. MdnDsn, Report and MachineReceptionAbility are duplicated
        ''' through their own Copy methods, so each must be non-Nothing.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objInfo As New CPermanentIfax
            With objInfo
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy()
                .FileSize = FileSize
                .Report = Report.Copy()
                .MachineReceptionAbility = MachineReceptionAbility.Copy()
                .ContentTypeAddition = ContentTypeAddition
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first differing member. objInfo and every string member of this instance
        ''' must be non-Nothing, because each comparison calls Equals on this side's value.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If (Enable.Equals(.Enable) = False) Then Return False
                If (CharSet.Equals(.CharSet) = False) Then Return False
                If (MaxResolutionSetting.Equals(.MaxResolutionSetting) = False) Then Return False
                If (MdnDsn.Equals(.MdnDsn) = False) Then Return False
                If (FileSize.Equals(.FileSize) = False) Then Return False
                If (Report.Equals(.Report) = False) Then Return False
                If (MachineReceptionAbility.Equals(.MachineReceptionAbility) = False) Then Return False
                If (ContentTypeAddition.Equals(.ContentTypeAddition) = False) Then Return False
            End With
            Return True
        End Function

#Region "Function"

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        ''' <value>Boolean: </value>
        ''' <returns>Boolean: </returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True"/"False" without regard to case. Text it cannot convert
                ' raises InvalidCastException here rather than returning False.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr on a Boolean yields "True" or "False", so a value written here always
                ' converts back in the getter.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' IsContentTypeAddition
        ''' </summary>
        ''' <value>Boolean: </value>
        ''' <returns>Boolean: </returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Like IsFaxSendCircuitSetting, this getter writes "Off" into the field when it is
                ' Nothing or empty. Reading can therefore change ContentTypeAddition and later
                ' Equals results.
                If (myContentTypeAddition Is Nothing _
                    OrElse myContentTypeAddition.Length = 0) Then
                    myContentTypeAddition = COMMON_OFF
                End If

                If (myContentTypeAddition.Equals(COMMON_ON) = True) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Normalizes the stored text to COMMON_ON or COMMON_OFF.
                If (Value = True) Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Has no XmlType attribute, so it serializes under its class name. It uses the same
    ''' Copy/Equals pattern as the classes above.
    ''' </summary>
    Public Class CPermanentImageAdjust

#Region " Member Variable "

        Private myDensityShift As New CDensityShift()
        ''' <summary>
        ''' The three level strings start as empty rather than Nothing, so Equals can call
        ''' String.Equals on them safely unless a setter later assigns Nothing.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

#End Region

#Region " Property Define "

        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As CDensityShift)
                myDensityShift = value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' DensityShift is copied through its own Copy method. The three strings are assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust
            With objInfo
                .DensityShift = DensityShift.Copy()
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares DensityShift first, then the three strings with ordinal, case-sensitive
        ''' matching. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If (DensityShift.Equals(.DensityShift) = False) Then Return False
                If (LevelType.Equals(.LevelType) = False) Then Return False
                If (AeLevel.Equals(.AeLevel) = False) Then Return False
                If (AcsLevel.Equals(.AcsLevel) = False) Then Return False
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Groups a network fax report object and a network fax setting object. Both are created
    ''' eagerly so Copy and Equals can dereference them.
    ''' </summary>
    Public Class CPermanentNetworkFax

#Region " Member Variable "

        Private myNetworkFaxReport As New CNetworkFaxReport()
        Private myNetworkFaxSetting As New CNetworkFaxSetting()

#End Region

#Region " Property Define "

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new instance holding the results of each nested object's Copy.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As New CPermanentNetworkFax
            With objInfo
                .NetworkFaxReport = NetworkFaxReport.Copy()
                .NetworkFaxSetting = NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' True only when both nested objects report equality through their own Equals. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If (NetworkFaxReport.Equals(.NetworkFaxReport) = False) Then Return False
                If (NetworkFaxSetting.Equals(.NetworkFaxSetting) = False) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
