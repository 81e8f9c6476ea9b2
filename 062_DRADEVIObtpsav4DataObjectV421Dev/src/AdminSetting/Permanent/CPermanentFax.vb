Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanent fax
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

        ''' <summary>
        ''' Fax id parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxID As New CFaxID

        ''' <summary>
        ''' Information parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myInformation As New CInformation

        ''' <summary>
        ''' Circuit parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myCircuitParameter As New CCircuitParameter

        ''' <summary>
        ''' Send Receive Mode parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendReceiveMode As New CSendReceiveMode

        ''' <summary>
        ''' PBX parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myPbx As New CPbx

        ''' <summary>
        ''' Report parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myReport As New CFaxPermanentReport

        ''' <summary>
        ''' Function parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunction As New CFaxPermanentFunction

        ''' <summary>
        ''' Forwarding parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myForwarding As New CForwarding

        ''' <summary>
        ''' Dial In parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myDialIn As New CDialIn

        ''' <summary>
        ''' Remote On parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myRemoteOn As New CRemoteOn

        ''' <summary>
        ''' Memory Receive parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myMemoryReceive As New CMemoryReceive

        ''' <summary>
        ''' Resend parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myResend As New CResend

        ''' <summary>
        ''' Close Receive parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myCloseReceive As New CCloseReceive

        ''' <summary>
        ''' Multi Lines Setting parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myMultiLinesSetting As New CMultiLinesSetting

        ''' <summary>
        ''' Night Time parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myNightTime As New CNightTime

        ''' <summary>
        ''' Fax Sender parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxSender As New CFaxSender

        ''' <summary>
        ''' PC Fax parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myPCFaxSetting As New CPCFaxSetting

        ''' <summary>
        ''' Flag of Receive Info Apportion
        ''' </summary>
        ''' <remarks></remarks>
        Private myReceiveInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' Flag of Sender Info Apportion
        ''' </summary>
        ''' <remarks></remarks>
        Private mySenderInfoApportion As String

        ''' <summary>
        ''' Forwarding parameter object 2 nd
        ''' </summary>
        ''' <remarks></remarks>
        Private myForwarding2 As New CForwarding

        ''' <summary>
        ''' PC Fax parameter object 2 nd
        ''' </summary>
        ''' <remarks></remarks>
        Private myPCFaxSetting2 As New CPCFaxSetting

        ''' <summary>
        ''' Fax Image Quality Setting parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting

        ''' <summary>
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Gets and sets the Fax id parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxID() As CFaxID
            Get
                ' The getter returns the live parameter object, not a duplicate, so changes made
                ' through it change this setting too. Use Copy to get an independent object.
                Return Me.myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                ' The setter accepts Nothing. Copy and Equals call members on every parameter
                ' object, so a Nothing here makes both of them throw NullReferenceException.
                Me.myFaxID = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Information parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Information() As CInformation
            Get
                Return Me.myInformation
            End Get
            Set(ByVal Value As CInformation)
                Me.myInformation = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Circuit parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return Me.myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                Me.myCircuitParameter = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Send Receive Mode parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return Me.mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                Me.mySendReceiveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the PBX parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pbx() As CPbx
            Get
                Return Me.myPbx
            End Get
            Set(ByVal Value As CPbx)
                Me.myPbx = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Report parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As CFaxPermanentReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                Me.myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Function parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' The XmlElement attribute makes this element "Function" in the XML, so renaming
                ' the property does not change saved or loaded files.
                Return Me.myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                Me.myFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Forwarding parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding() As CForwarding
            Get
                Return Me.myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                ' Same ownership rule as FaxID: the caller gets this object's own instance.
                ' Assigning Nothing breaks Copy and Equals.
                Me.myForwarding = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Dial In parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn() As CDialIn
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                Me.myDialIn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Remote On parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return Me.myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                Me.myRemoteOn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Memory Receive parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return Me.myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                Me.myMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Resend parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Resend() As CResend
            Get
                Return Me.myResend
            End Get
            Set(ByVal Value As CResend)
                Me.myResend = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Close Receive parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return Me.myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                Me.myCloseReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Multi Lines Setting parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return Me.myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                Me.myMultiLinesSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Night Time parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NightTime() As CNightTime
            Get
                Return Me.myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                Me.myNightTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Fax Sender parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSender() As CFaxSender
            Get
                Return Me.myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                Me.myFaxSender = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the PC Fax parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return Me.myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                Me.myPCFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Flag of Receive Info Apportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceiveInfoApportion() As String
            Get
                ' Starts as "Off". XmlSerializer creates the object through its parameterless
                ' constructor, so XML without this element leaves "Off" in place.
                Return Me.myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                Me.myReceiveInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Flag of Sender Info Apportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SenderInfoApportion() As String
            Get
                ' This field has no initializer, so it stays Nothing until it is set or loaded.
                ' XmlSerializer does not write an element for a Nothing string.
                Return Me.mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                Me.mySenderInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Forwarding parameter object 2 nd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding2() As CForwarding
            Get
                ' This is a second CForwarding created with the object. It is a separate field
                ' from Forwarding, and Copy and Equals handle each one on its own.
                Return Me.myForwarding2
            End Get
            Set(ByVal Value As CForwarding)
                Me.myForwarding2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the PC Fax parameter object 2 nd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                ' This is a second CPCFaxSetting created with the object. Copy and Equals treat it
                ' apart from PCFaxSetting.
                Return Me.myPCFaxSetting2
            End Get
            Set(ByVal Value As CPCFaxSetting)
                Me.myPCFaxSetting2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the Fax Image Quality Setting parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return Me.myFaxImageQualitySetting
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                Me.myFaxImageQualitySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy this value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentFax
            ' Nested parameter objects are duplicated through their own Copy. Strings are assigned
            ' directly, which is enough because .NET strings are immutable. Every object property
            ' must be non-Nothing or this throws.
            Dim objDest As New CPermanentFax
            With objDest
                .FaxID = Me.FaxID.Copy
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
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            End With
            ' Copy builds a new object and leaves this one unchanged. Parts that are not assigned
            ' above keep the field initializers of the new instance.
            Return objDest
        End Function


        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo">compare object</param>
        ''' <returns>same or not</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because the first member access inside the With block
            ' would throw. Strings are compared with String.Equals, which is ordinal and
            ' case-sensitive, so "on" and "On" differ. A Nothing ReceiveInfoApportion on this side
            ' throws instead of comparing.
            With objInfo

                '   id
                If Me.FaxID.Equals(.FaxID) = False Then Return False

                '   info
                If Me.Information.Equals(.Information) = False Then Return False

                '   cp
                If Me.CircuitParameter.Equals(.CircuitParameter) = False Then Return False

                '   srm
                If Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then Return False

                '   pbx
                If Me.Pbx.Equals(.Pbx) = False Then Return False

                '   report
                If Me.Report.Equals(.Report) = False Then Return False

                '   fun
                If Me.FunctionInfo.Equals(.FunctionInfo) = False Then Return False

                '   forwarding
                If Me.Forwarding.Equals(.Forwarding) = False Then Return False

                '   dialin
                If Me.DialIn.Equals(.DialIn) = False Then Return False

                '   remoteon
                If Me.RemoteOn.Equals(.RemoteOn) = False Then Return False

                '   memory
                If Me.MemoryReceive.Equals(.MemoryReceive) = False Then Return False

                '   resend
                If Me.Resend.Equals(.Resend) = False Then Return False

                '   closereceive
                If Me.CloseReceive.Equals(.CloseReceive) = False Then Return False

                '   multilines
                If Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then Return False

                '   ntime
                If Me.NightTime.Equals(.NightTime) = False Then Return False

                '   sender
                If Me.FaxSender.Equals(.FaxSender) = False Then Return False

                '   pcfax
                If Me.PCFaxSetting.Equals(.PCFaxSetting) = False Then Return False

                '   info apportion
                If Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then Return False
                If String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) = False Then Return False

                '   forward2
                If Me.Forwarding2.Equals(.Forwarding2) = False Then Return False

                '   com pcfax 2
                If Me.PCFaxSetting2.Equals(.PCFaxSetting2) = False Then Return False

                '   image quality 
                If Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then Return False

            End With
            ' Reached only when every part checked above matched. The checks stop at the first
            ' difference, so their order changes how much work is done, not the result.
            Return True
        End Function

        ''' <summary>
        ''' Gets and sets the enable of ReceiveInfoApportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and empty text both read as False, so a flag that was never set does not
                ' throw here.
                If Me.myReceiveInfoApportion Is Nothing OrElse Me.myReceiveInfoApportion.Length = 0 Then
                    Return False
                ElseIf Me.myReceiveInfoApportion.Equals(CPermanentFax.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is ever written. This Boolean is marked XmlIgnore, so only
                ' the ReceiveInfoApportion string reaches the XML.
                If Value = True Then
                    Me.myReceiveInfoApportion = CPermanentFax.COMMON_ON
                Else
                    Me.myReceiveInfoApportion = CPermanentFax.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the enable of SenderInfoApportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Nothing and empty text both read as False. This matters because the field has no
                ' initializer and is Nothing on a new object.
                If Me.mySenderInfoApportion Is Nothing OrElse Me.mySenderInfoApportion.Length = 0 Then
                    Return False
                ElseIf Me.mySenderInfoApportion.Equals(CPermanentFax.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is written. Because of XmlIgnore, the value is saved only
                ' through the SenderInfoApportion string.
                If Value = True Then
                    Me.mySenderInfoApportion = CPermanentFax.COMMON_ON
                Else
                    Me.mySenderInfoApportion = CPermanentFax.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
