' Holds the permanent fax administration settings as a tree of parameter objects plus three On/Off
' string flags, shaped for XML serialization under the type name Fax. The constructor gives every
' object-valued field a fresh child, and the field initializers set each flag to Off, so a new
' instance has no Nothing members. Copy builds a new instance and replaces each child with that
' child's own Copy result. Equals walks the same members and stops at the first mismatch. Boolean
' wrappers that XmlSerializer ignores translate the string flags, so only the On/Off text is
' serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses Fax, not the class name, as the XML type name for this class, so renaming
    ''' the class leaves the serialized shape unchanged but editing this attribute does not.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Each object-valued field is allocated by the constructor and later replaced wholesale by
        ''' Copy; the setters store whatever instance they are given, Nothing included, without
        ''' checks.
        ''' </summary>
        Private myFaxID As CFaxID
        Private myInformation As CInformation
        Private myCircuitParameter As CCircuitParameter
        Private mySendReceiveMode As CSendReceiveMode
        Private myPbx As CPbx
        Private myReport As CFaxPermanentReport
        Private myFunction As CFaxPermanentFunction
        Private myForwarding As CForwarding
        Private myDialIn As CDialIn
        Private myRemoteOn As CRemoteOn
        Private myMemoryReceive As CMemoryReceive
        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting
        Private myNightTime As CNightTime
        Private myFaxSender As CFaxSender
        Private myPCFaxSendSetting As CPCFaxSendSetting
        ' FaxSendCircuitSetting(On/Off)
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As CPCFaxSetting
        ' ReceiveInfoApportion(On/Off)
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' Second forwarding block of the same CForwarding type; the constructor gives it its own
        ''' instance, separate from myForwarding, and Copy and Equals treat it as an unrelated
        ''' member.
        ''' </summary>
        Private myForwarding2 As CForwarding
        ''' <summary>
        ''' Paired with myPCFaxSetting in the same way myForwarding2 is paired with myForwarding:
        ''' same type, separate instance, separately copied and compared.
        ''' </summary>
        Private myPCFaxSetting2 As CPCFaxSetting
        Private myFaxImageQualitySetting As CFaxImageQualitySetting
        'SenderInfoApportion add start
        Private mySenderInfoApportion As String = COMMON_OFF
        'SenderInfoApportion add end
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' The Boolean wrappers only ever write these exact strings, and their getters compare with
        ''' ordinal, case-sensitive String.Equals, so stored text such as on or OFF reads as False.
        ''' </summary>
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
        ''' Function is a Visual Basic keyword, so the property has a different name while this
        ''' attribute keeps the XML element named Function.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Function")> _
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

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw flag text, and the form XmlSerializer reads and writes; any string is accepted,
        ''' including Nothing, in which case Equals throws NullReferenceException on this member
        ''' until IsFaxSendCircuitSetting has been read and has normalised it to Off.
        ''' </summary>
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
        ''' <summary>
        ''' Raw text behind EnableReceiveInfoApportion; unlike the fax send circuit flag, reading
        ''' the Boolean view never rewrites a Nothing or empty value here.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property
        'SenderInfoApportion add start
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property
        'SenderInfoApportion add end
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
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Allocates one child per object-valued property so that Copy and Equals, which call
        ''' members on every child, do not hit Nothing on a freshly built instance; the three string
        ''' flags are already Off from their initializers. A new property needs an allocation here,
        ''' a line in Copy and a check in Equals, or it is left Nothing, dropped by Copy or ignored
        ''' by Equals.
        ''' </summary>
        Public Sub New()
            myFaxID = New CFaxID()
            myInformation = New CInformation()
            myCircuitParameter = New CCircuitParameter()
            mySendReceiveMode = New CSendReceiveMode()
            myPbx = New CPbx()
            myReport = New CFaxPermanentReport()
            myFunction = New CFaxPermanentFunction()
            myForwarding = New CForwarding()
            myDialIn = New CDialIn()
            myRemoteOn = New CRemoteOn()
            myMemoryReceive = New CMemoryReceive()
            myResend = New CResend()
            myCloseReceive = New CCloseReceive()
            myMultiLinesSetting = New CMultiLinesSetting()
            myNightTime = New CNightTime()
            myFaxSender = New CFaxSender()
            myPCFaxSendSetting = New CPCFaxSendSetting()
            myPCFaxSetting = New CPCFaxSetting()
            myForwarding2 = New CForwarding()
            myPCFaxSetting2 = New CPCFaxSetting()
            myFaxImageQualitySetting = New CFaxImageQualitySetting

        End Sub

        ''' <summary>
        ''' Starts from a constructed instance, then overwrites all 24 stored properties, so the
        ''' children the constructor created are discarded in favour of each source child's Copy
        ''' result. Throws NullReferenceException if any object-valued property of Me has been set
        ''' to Nothing.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objInfo As New CPermanentFax()
            With objInfo
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy()
                .CircuitParameter = Me.CircuitParameter.Copy()
                .SendReceiveMode = Me.SendReceiveMode.Copy()
                .Pbx = Me.Pbx.Copy()
                .Report = Me.Report.Copy()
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
                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy()
                ' Assigned directly rather than copied: .NET strings are immutable, so sharing the
                ' reference cannot let the copy change the source's text.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                ' Forwarding2 and PCFaxSetting2 are copied from their own members, not from
                ' Forwarding or PCFaxSetting, so the paired blocks stay independent in the copy.
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Member-wise comparison that delegates to each child's own Equals and uses ordinal,
        ''' case-sensitive String.Equals for the flags. It returns False at the first differing
        ''' member and True only after all 24 match. Because this overload takes a CPermanentFax, a
        ''' call with a typed argument binds here, while Equals(Object) from Object still compares
        ''' references. objInfo must not be Nothing, and Me's members must be non-Nothing. For
        ''' example, two instances that differ only in SenderInfoApportion, On versus Off, pass the
        ''' first 23 checks and fail at the last.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Not FaxID.Equals(.FaxID) Then
                    Return False
                End If
                If Not Information.Equals(.Information) Then
                    Return False
                End If
                If Not CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If
                If Not SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If
                If Not Pbx.Equals(.Pbx) Then
                    Return False
                End If
                If Not Report.Equals(.Report) Then
                    Return False
                End If
                If Not FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If
                If Not Forwarding.Equals(.Forwarding) Then
                    Return False
                End If
                If Not DialIn.Equals(.DialIn) Then
                    Return False
                End If
                If Not RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If
                If Not MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If
                If Not Resend.Equals(.Resend) Then
                    Return False
                End If
                If Not CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If
                If Not MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If
                If Not NightTime.Equals(.NightTime) Then
                    Return False
                End If
                If Not FaxSender.Equals(.FaxSender) Then
                    Return False
                End If
                If Not PCFaxSendSetting.Equals(.PCFaxSendSetting) Then
                    Return False
                End If
                ' Flags compare by exact text, so Off and off count as different here even though
                ' both read as False through the Boolean wrappers.
                If Not FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then
                    Return False
                End If
                If Not PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return False
                End If
                If Not ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return False
                End If
                If Not Forwarding2.Equals(.Forwarding2) Then
                    Return False
                End If
                If Not PCFaxSetting2.Equals(.PCFaxSetting2) Then
                    Return False
                End If
                If Not FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then
                    Return False
                End If
                'SenderInfoApportion add start
                If Not SenderInfoApportion.Equals(.SenderInfoApportion) Then
                    Return False
                End If
                'SenderInfoApportion add end
            End With
            ' Reached only when none of the 24 checks above found a difference.
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the string ReceiveInfoApportion
        ''' remains the only serialized form of the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty reads as False without touching the field; any other text is
                ' True only if it is exactly On.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                Else
                    ' compare strings, case-sensitive
                    If myReceiveInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the canonical On or Off, so a nonstandard value stored through the
                ' string property is replaced by the next Boolean write.
                If Value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        'SenderInfoApportion add start
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same rules as EnableReceiveInfoApportion: Nothing, empty or any text other than
                ' exactly On reads as False, and the field is left as it was.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                Else
                    ' compare strings, case-sensitive
                    If mySenderInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Like the other wrappers, it stores only On or Off, which is what Equals and the
                ' getter compare against.
                If Value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        'SenderInfoApportion add end
        <System.Xml.Serialization.XmlIgnore()> _
           Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Reading this property has a side effect: Nothing or an empty string in the field
                ' is replaced with Off. For example, set FaxSendCircuitSetting to an empty string,
                ' then read IsFaxSendCircuitSetting; it returns False, and FaxSendCircuitSetting
                ' now returns Off, which also changes what Equals sees.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                ' After the normalisation above the field is never Nothing, so this Equals call
                ' cannot raise NullReferenceException.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
