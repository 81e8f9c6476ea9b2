Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Class for Circuit Setting
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="CircuitParameter")> _
    Public Class CCircuitParameter

        ''' <summary>
        ''' This class uses two on/off conventions. AutoCircuitChange and AnsweringDevice hold
        ''' "True"/"False", while TelFaxVoiceCheck and ExternalPhoneSeparation hold "On"/"Off".
        ''' Writing one form into a field of the other makes its Is... property throw or return
        ''' False.
        ''' </summary>
        Private myDialType As String = DialType_Pb
        Private myReceiveType As String = ReceiveType_Auto
        ''' <summary>
        ''' NumberOfReceive, NumberOfReDial and IntervalOfReDial start empty while TimeOfReceive
        ''' starts at "0". No numeric range is enforced in this class.
        ''' </summary>
        Private myNumberOfReceive As String = ""
        Private myTimeOfReceive As String = "0"
        Private myNumberOfReDial As String = ""
        Private myIntervalOfReDial As String = ""
        Private myAutoCircuitChange As String = CStr(False)
        Private myTelFaxVoiceCheck As String = COMMON_OFF
        ''' <summary>
        ''' Copy and Equals call into OuterTelephone and CircuitMonitorSound, so neither may be set
        ''' to Nothing.
        ''' </summary>
        Private myOuterTelephone As New COuterTelephone
        Private myAnsweringDevice As String = CStr(False)
        Private myCircuitMonitorSound As New CCircuitMonitorSound()
        Private myExternalPhoneSeparation As String = COMMON_OFF

        ''' <summary>
        ''' The field initializers above use these constants. Const values are fixed at compile
        ''' time, so declaration order does not matter.
        ''' </summary>
        Public Const DialType_Pb As String = "Pb"
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"
        Public Const ReceiveType_Auto As String = "Auto"
        Public Const ReceiveType_Manual As String = "Manual"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Gets or sets Dial Type.</summary>
        ''' <value>possible value is any of following<br/>
        ''' Pb | Pps10 | Pps20</value>
        ''' <returns>String</returns>
        '''<remarks>Dial Type</remarks>
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property

        ''' <summary>Gets or sets Receive Type.</summary>
        ''' <value>possible value: Auto or Manual</value>
        ''' <returns>String</returns>
        ''' <remarks>Receive Type</remarks>
        Public Property ReceiveType() As String
            Get
                Return myReceiveType
            End Get
            Set(ByVal Value As String)
                myReceiveType = Value
            End Set
        End Property

        ''' <summary>Gets or sets Number of Receive rings.</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Number of Receive rings</remarks>
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                myNumberOfReceive = Value
            End Set
        End Property

        ''' <summary>Gets or sets Time Of Receive.</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Time Of Receive</remarks>
        Public Property TimeOfReceive() As String
            Get
                Return myTimeOfReceive
            End Get
            Set(ByVal Value As String)
                myTimeOfReceive = Value
            End Set
        End Property

        ''' <summary>Gets or sets Number of ReDial Times.</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Number of ReDial Times</remarks>
        Public Property NumberOfReDial() As String
            Get
                Return myNumberOfReDial
            End Get
            Set(ByVal Value As String)
                myNumberOfReDial = Value
            End Set
        End Property

        ''' <summary>Gets or sets Interval of ReDial.</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Interval of ReDial</remarks>
        Public Property IntervalOfReDial() As String
            Get
                Return myIntervalOfReDial
            End Get
            Set(ByVal Value As String)
                myIntervalOfReDial = Value
            End Set
        End Property

        ''' <summary>Gets or sets Auto Circuit Change Enable/Disable.</summary>
        ''' <value>possible value: True or False</value>
        ''' <returns>String</returns>
        ''' <remarks>Auto Circuit Change Enable/Disable</remarks>
        Public Property AutoCircuitChange() As String
            Get
                Return myAutoCircuitChange
            End Get
            Set(ByVal Value As String)
                myAutoCircuitChange = Value
            End Set
        End Property

        ''' <summary>Gets or sets whether Voice Check is on or off.</summary>
        ''' <value>possible value: On or Off</value>
        ''' <returns>String</returns>
        ''' <remarks>TelFax Voice Check</remarks>
        Public Property TelFaxVoiceCheck() As String
            Get
                Return myTelFaxVoiceCheck
            End Get
            Set(ByVal Value As String)
                myTelFaxVoiceCheck = Value
            End Set
        End Property

        Public Property OuterTelephone() As COuterTelephone
            Get
                Return myOuterTelephone
            End Get
            Set(ByVal Value As COuterTelephone)
                myOuterTelephone = Value
            End Set
        End Property

        ''' <summary>Gets or sets Answering Device Enable/Disable.</summary>
        ''' <value>possible value: True or False</value>
        ''' <returns>String</returns>
        ''' <remarks>Answering Device Enable/Disable</remarks>
        Public Property AnsweringDevice() As String
            Get
                Return myAnsweringDevice
            End Get
            Set(ByVal Value As String)
                myAnsweringDevice = Value
            End Set
        End Property

        ''' <summary>Gets or sets Circuit Monitor Sound.</summary>
        ''' <value></value>
        ''' <returns>CCircuitMonitorSound</returns>
        ''' <remarks>Circuit Monitor Sound</remarks>
        Public Property CircuitMonitorSound() As CCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal Value As CCircuitMonitorSound)
                myCircuitMonitorSound = Value
            End Set
        End Property

        Public Property ExternalPhoneSeparation() As String
            Get
                Return myExternalPhoneSeparation
            End Get
            Set(ByVal Value As String)
                myExternalPhoneSeparation = Value
            End Set
        End Property


        ''' <summary>
        ''' Deep copy of CCircuitParameter
        ''' </summary>
        ''' <returns>Copied CCircuitParameter</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitParameter
            ' OuterTelephone and CircuitMonitorSound are copied through their own Copy. Every
            ' other member is a string and is assigned directly.
            Dim objTmp As New CCircuitParameter()

            With objTmp
                .DialType = DialType
                .ReceiveType = ReceiveType
                .NumberOfReceive = NumberOfReceive
                .TimeOfReceive = TimeOfReceive
                .NumberOfReDial = NumberOfReDial
                .IntervalOfReDial = IntervalOfReDial
                .AutoCircuitChange = AutoCircuitChange
                .TelFaxVoiceCheck = TelFaxVoiceCheck
                .OuterTelephone = OuterTelephone.Copy()
                .AnsweringDevice = AnsweringDevice
                .CircuitMonitorSound = CircuitMonitorSound.Copy()
                .ExternalPhoneSeparation = ExternalPhoneSeparation
            End With

            Return objTmp
        End Function

        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCircuitParameter) As Boolean
            ' objInfo must not be Nothing. Strings are compared ordinally, so "True" versus "true"
            ' in AutoCircuitChange or AnsweringDevice makes two otherwise equal settings differ.
            With objInfo
                If Me.DialType.Equals(.DialType) = False Then
                    Return False
                End If
                If Me.ReceiveType.Equals(.ReceiveType) = False Then
                    Return False
                End If
                If Me.NumberOfReceive.Equals(.NumberOfReceive) = False Then
                    Return False
                End If
                If Me.TimeOfReceive.Equals(.TimeOfReceive) = False Then
                    Return False
                End If
                If Me.NumberOfReDial.Equals(.NumberOfReDial) = False Then
                    Return False
                End If
                If Me.IntervalOfReDial.Equals(.IntervalOfReDial) = False Then
                    Return False
                End If
                If Me.AutoCircuitChange.Equals(.AutoCircuitChange) = False Then
                    Return False
                End If
                If Me.TelFaxVoiceCheck.Equals(.TelFaxVoiceCheck) = False Then
                    Return False
                End If
                If Me.OuterTelephone.Equals(.OuterTelephone) = False Then
                    Return False
                End If
                If Me.AnsweringDevice.Equals(.AnsweringDevice) = False Then
                    Return False
                End If
                If Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then
                    Return False
                End If
                If Me.ExternalPhoneSeparation.Equals(.ExternalPhoneSeparation) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>Gets or sets whether to auto change circuit or not.</summary>
        ''' <value>Auto Circuit Change Enable/Disable. Return True if enable, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                ' This getter has no empty-string guard, unlike IsEnable. An empty or non-boolean
                ' AutoCircuitChange throws InvalidCastException on read.
                Return CBool(myAutoCircuitChange)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr gives "True" or "False", matching the field's initial CStr(False).
                myAutoCircuitChange = CStr(Value)
            End Set
        End Property

        ''' <summary>Gets or sets whether to use answering device or not.</summary>
        ''' <value>Answering Device Enable/Disable. True if enable Answering Device, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                ' The same rule as IsAutoCircuitChange applies: the stored string must be a form
                ' CBool accepts.
                Return CBool(myAnsweringDevice)
            End Get
            Set(ByVal Value As Boolean)
                myAnsweringDevice = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' This maps to the "On"/"Off" string, not "True"/"False". Anything other than exactly
        ''' "On", including "on" or "True", reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsExternalPhoneSeparation() As Boolean
            Get
                ' An empty or Nothing value is stored back as "Off" on read, so the getter changes
                ' what Equals and the XML output see.
                If myExternalPhoneSeparation Is Nothing OrElse myExternalPhoneSeparation.Length = 0 Then
                    myExternalPhoneSeparation = COMMON_OFF
                End If

                If myExternalPhoneSeparation.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myExternalPhoneSeparation = COMMON_ON
                Else
                    myExternalPhoneSeparation = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>Gets or sets whether to check Voice or not.</summary>
        ''' <value>TelFax Voice Check Enable/Disable. True if enable Voice Check, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsTelFaxVoiceCheck() As Boolean
            Get
                ' This does the same read-time replacement as IsExternalPhoneSeparation: empty
                ' becomes "Off", and only the exact "On" counts as True.
                If myTelFaxVoiceCheck Is Nothing OrElse myTelFaxVoiceCheck.Length = 0 Then
                    myTelFaxVoiceCheck = COMMON_OFF
                End If

                If myTelFaxVoiceCheck.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myTelFaxVoiceCheck = COMMON_ON
                Else
                    myTelFaxVoiceCheck = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
