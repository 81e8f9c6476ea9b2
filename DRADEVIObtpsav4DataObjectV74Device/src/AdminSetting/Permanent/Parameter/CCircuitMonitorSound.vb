' Holds one circuit's line settings as strings, so that XML serialization writes them as plain
' text, and offers Boolean views of some of them that serialization skips. CCircuitParameter owns
' one CCircuitMonitorSound and one COuterTelephone, both created in its constructor. Copy and
' Equals walk the string fields and then hand the nested objects to their own Copy and Equals. The
' Boolean getters read the same backing fields as the string properties. Some of them first
' overwrite empty text with an "off" value, so reading them can change the stored state that
' Equals later compares.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Keeps four monitor-sound settings as text. Enable holds a Boolean as text, which IsEnable
    ''' converts in both directions.
    ''' </summary>
    Public Class CCircuitMonitorSound


#Region "member..."
        Private myEnable As String
        Private myVolume As String

#End Region

#Region "Properties..."
        ''' <summary>
        ''' Unlike Volume, which starts empty, these two volumes start at "0" in the constructor.
        ''' </summary>
        Private myReceiveVolume As String
        Private mySendVolume As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal Value As String)
                myVolume = Value
            End Set
        End Property
        Public Property ReceiveVolume() As String
            Get
                Return myReceiveVolume
            End Get
            Set(ByVal Value As String)
                myReceiveVolume = Value
            End Set
        End Property
        Public Property SendVolume() As String
            Get
                Return mySendVolume
            End Get
            Set(ByVal Value As String)
                mySendVolume = Value
            End Set
        End Property

#End Region

#Region "Constructor..."
        ''' <summary>
        ''' Every field gets a non-Nothing value here, which Equals relies on because it calls
        ''' .Equals on this instance's values.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            Me.myVolume = ""
            Me.myReceiveVolume = "0"
            Me.mySendVolume = "0"
        End Sub
#End Region

#Region "Methods..."

        ''' <summary>
        ''' copy it self.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitMonitorSound
            ' Plain assignment gives an independent copy here because every field is an immutable
            ' String.
            Dim objInfo As New CCircuitMonitorSound
            With objInfo
                .Enable = Me.Enable
                .Volume = Me.Volume
                .ReceiveVolume = Me.ReceiveVolume
                .SendVolume = Me.SendVolume
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean
            ' objInfo must not be Nothing. Comparison is exact and case-sensitive, and it stops at
            ' the first field that differs.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Volume.Equals(.Volume)) Then Return False
                If Not (Me.ReceiveVolume.Equals(.ReceiveVolume)) Then Return False
                If Not (Me.SendVolume.Equals(.SendVolume)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Empty or missing text is replaced with Boolean.FalseString ("False") and stored,
                ' so CBool never sees an empty string. A read can therefore change what Equals
                ' later compares.
                If Me.myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Me.myEnable = Boolean.FalseString
                End If
                ' CBool accepts "True"/"False" in any letter case, so both the "False" from the
                ' constructor and the "true" written by the setter parse.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", which is stored as "true". Because Equals is
                ' case-sensitive, an Enable of "false" set this way does not equal the
                ' constructor's "False".
                Me.myEnable = CStr(Value).ToLower
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Class that extends "CircuitParameter Class".
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="CircuitParameter")> _
     Public Class CCircuitParameter

#Region "Constant"

        ''' <summary>
        ''' Allowed text for DialType. The constructor uses Pb as the default.
        ''' </summary>
        Public Const DialType_Pb As String = "Pb"
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"

        ''' <summary>
        ''' Allowed text for ReceiveType. Auto is the default.
        ''' </summary>
        Public Const ReceiveType_Auto As String = "Auto"
        Public Const ReceiveType_Manual As String = "Manual"

        ''' <summary>
        ''' Ring pattern names. Normal is the default, and IsRing writes "On"/"Off" into the same
        ''' field.
        ''' </summary>
        Public Const RingPattern_Normal As String = "Normal"
        Public Const RingPattern_Single As String = "Single"
        Public Const RingPattern_Double As String = "Double"
        Public Const RingPattern_Triple As String = "Triple"
        Public Const RingPattern_Triple2 As String = "Triple2"
        Public Const RingPattern_DA1 As String = "DA1"
        Public Const RingPattern_DA2 As String = "DA2"
        Public Const RingPattern_DA3 As String = "DA3"
        Public Const RingPattern_DA4 As String = "DA4"

#End Region
        ''' <summary>
        ''' COMMON 
        ''' I/F specification 10.11  change to "On"/"Off" from True/False.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "member..."
        Private myDialType As String
        Private myReceiveType As String
        Private myNumberOfReceive As String
        Private myTimeOfReceive As String
        Private myNumberOfReDial As String
        Private myIntervalOfReDial As String

        Private myAutoCircuitChange As String

        Private myTelFaxVoiceCheck As String
        ''' <summary>
        ''' The two nested settings objects are owned by this instance. Copy replaces them with
        ''' their own copies rather than sharing them.
        ''' </summary>
        Private myOuterTelephone As COuterTelephone
        Private myAnsweringDevice As String
        Private myCircuitMonitorSound As CCircuitMonitorSound
        Private myExternalPhoneSeparation As String
        Private myManualReceptionV34 As String
        Private myRingPattern As String
        ' The dial pause time, as the SdkLib sends it with the line's parameters.
        Private myPausetime As String

#End Region

#Region "Properties..."
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property


        Public Property ReceiveType() As String
            Get
                Return myReceiveType
            End Get
            Set(ByVal Value As String)
                myReceiveType = Value
            End Set
        End Property

        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                myNumberOfReceive = Value
            End Set
        End Property

        Public Property TimeOfReceive() As String
            Get
                Return myTimeOfReceive
            End Get
            Set(ByVal Value As String)
                myTimeOfReceive = Value
            End Set
        End Property

        Public Property NumberOfReDial() As String
            Get
                Return myNumberOfReDial
            End Get
            Set(ByVal Value As String)
                myNumberOfReDial = Value
            End Set
        End Property

        Public Property IntervalOfReDial() As String
            Get
                Return myIntervalOfReDial
            End Get
            Set(ByVal Value As String)
                myIntervalOfReDial = Value
            End Set
        End Property

        Public Property AutoCircuitChange() As String
            Get
                Return myAutoCircuitChange
            End Get
            Set(ByVal Value As String)
                myAutoCircuitChange = Value
            End Set
        End Property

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

        Public Property AnsweringDevice() As String
            Get
                Return myAnsweringDevice
            End Get
            Set(ByVal Value As String)
                myAnsweringDevice = Value
            End Set
        End Property

        Public Property CircuitMonitorSound() As CCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal Value As CCircuitMonitorSound)
                myCircuitMonitorSound = Value
            End Set
        End Property
        ''' <summary>
        ''' added for CheetahProduct FaxEnabler
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExternalPhoneSeparation() As String
            Get
                Return myExternalPhoneSeparation
            End Get
            Set(ByVal Value As String)
                myExternalPhoneSeparation = Value
            End Set
        End Property

        Public Property ManualReceptionV34() As String
            Get
                Return myManualReceptionV34
            End Get
            Set(ByVal Value As String)
                myManualReceptionV34 = Value
            End Set
        End Property

        Public Property RingPattern() As String
            Get
                Return myRingPattern
            End Get
            Set(ByVal Value As String)
                myRingPattern = Value
            End Set
        End Property

        Public Property Pausetime() As String
            Get
                Return myPausetime
            End Get
            Set(ByVal Value As String)
                myPausetime = Value
            End Set
        End Property

#End Region

#Region "Constructor..."

        ''' <summary>
        ''' Two spellings of Boolean-like defaults appear here. AutoCircuitChange and
        ''' AnsweringDevice hold CStr(False), which is "False", for CBool-based views.
        ''' TelFaxVoiceCheck, ExternalPhoneSeparation and ManualReceptionV34 hold "Off" for the
        ''' "On"/"Off" views.
        ''' </summary>
        Public Sub New()
            myDialType = DialType_Pb
            myReceiveType = ReceiveType_Auto
            myNumberOfReceive = ""
            myTimeOfReceive = "0"
            myNumberOfReDial = ""
            myIntervalOfReDial = ""

            ' Must stay text that CBool accepts, since IsAutoCircuitChange converts it with no
            ' empty check.
            myAutoCircuitChange = CStr(False)
            myTelFaxVoiceCheck = COMMON_OFF
            myOuterTelephone = New COuterTelephone
            myAnsweringDevice = CStr(False)
            myCircuitMonitorSound = New CCircuitMonitorSound
            myExternalPhoneSeparation = COMMON_OFF
            myManualReceptionV34 = COMMON_OFF
            myRingPattern = RingPattern_Normal
            myPausetime = ""
        End Sub
#End Region

#Region "Methods..."

        Public Function Copy() As CCircuitParameter
            ' Starts from a freshly constructed instance, then overwrites every property. The
            ' defaults therefore never leak into the copy.
            Dim objInfo As New CCircuitParameter
            With objInfo
                .DialType = Me.DialType
                .ReceiveType = Me.ReceiveType
                .NumberOfReceive = Me.NumberOfReceive
                .TimeOfReceive = Me.TimeOfReceive
                .NumberOfReDial = Me.NumberOfReDial
                .IntervalOfReDial = Me.IntervalOfReDial
                .AutoCircuitChange = Me.AutoCircuitChange
                .TelFaxVoiceCheck = Me.TelFaxVoiceCheck
                ' Nested objects are copied through their own Copy, so changing the copy's monitor
                ' sound or outer telephone leaves this instance untouched.
                .OuterTelephone = Me.OuterTelephone.Copy()
                .AnsweringDevice = Me.AnsweringDevice
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy()
                .ExternalPhoneSeparation = Me.ExternalPhoneSeparation
                .ManualReceptionV34 = Me.ManualReceptionV34
                .RingPattern = Me.RingPattern
                .Pausetime = Me.Pausetime
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method will compare all circuit parameter settings.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCircuitParameter) As Boolean
            ' objInfo and all of this instance's fields except Pausetime must be non-Nothing.
            ' Strings compare exactly and with case, so "On" and "on" differ.
            With objInfo
                If Not (Me.DialType.Equals(.DialType)) Then Return False
                If Not (Me.ReceiveType.Equals(.ReceiveType)) Then Return False
                If Not (Me.NumberOfReceive.Equals(.NumberOfReceive)) Then Return False
                If Not (Me.TimeOfReceive.Equals(.TimeOfReceive)) Then Return False
                If Not (Me.NumberOfReDial.Equals(.NumberOfReDial)) Then Return False
                If Not (Me.IntervalOfReDial.Equals(.IntervalOfReDial)) Then Return False
                If Not (Me.AutoCircuitChange.Equals(.AutoCircuitChange)) Then Return False
                If Not (Me.TelFaxVoiceCheck.Equals(.TelFaxVoiceCheck)) Then Return False
                ' The nested objects are compared by their own Equals overloads rather than by
                ' reference.
                If Not (Me.OuterTelephone.Equals(.OuterTelephone)) Then Return False
                If Not (Me.AnsweringDevice.Equals(.AnsweringDevice)) Then Return False
                If Not (Me.CircuitMonitorSound.Equals(.CircuitMonitorSound)) Then Return False
                If Not (Me.ExternalPhoneSeparation.Equals(.ExternalPhoneSeparation)) Then Return False
                If Not (Me.ManualReceptionV34.Equals(.ManualReceptionV34)) Then Return False
                If Not (Me.RingPattern.Equals(.RingPattern)) Then Return False
                ' The shared String.Equals treats two Nothing values as equal and Nothing against
                ' text as unequal. This lets an unset Pausetime be compared without calling a
                ' method on it.
                If Not String.Equals(Me.Pausetime, .Pausetime) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                ' Works only while the stored text is something CBool converts, such as the
                ' "True"/"False" written by the constructor and the setter.
                Return CBool(Me.myAutoCircuitChange)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False". These keep the CBool round trip in the getter working.
                Me.myAutoCircuitChange = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                Return CBool(Me.myAnsweringDevice)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAnsweringDevice = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' added for CheetahProduct FaxEnabler
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExternalPhoneSeparation() As Boolean
            Get
                ' Missing or empty text becomes "Off" and is stored. Only the exact text "On"
                ' reads as True, so "on" or "True" read as False.
                If Me.myExternalPhoneSeparation Is Nothing OrElse Me.myExternalPhoneSeparation.Length = 0 Then
                    Me.myExternalPhoneSeparation = COMMON_OFF
                End If
                If Me.myExternalPhoneSeparation.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever writes the two constants, which keeps the getter's exact
                ' match valid.
                If value Then
                    Me.myExternalPhoneSeparation = COMMON_ON
                Else
                    Me.myExternalPhoneSeparation = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsManualReceptionV34() As Boolean
            Get
                ' Same empty-to-"Off" normalization and exact "On" match as
                ' IsExternalPhoneSeparation.
                If Me.myManualReceptionV34 Is Nothing OrElse Me.myManualReceptionV34.Length = 0 Then
                    Me.myManualReceptionV34 = COMMON_OFF
                End If
                If Me.myManualReceptionV34.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myManualReceptionV34 = COMMON_ON
                Else
                    Me.myManualReceptionV34 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' added for CheetahProduct FaxEnabler
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsTelFaxVoiceCheck() As Boolean
            Get
                ' Missing or empty text is stored as "Off" before the exact "On" check.
                If Me.myTelFaxVoiceCheck Is Nothing OrElse Me.myTelFaxVoiceCheck.Length = 0 Then
                    Me.myTelFaxVoiceCheck = COMMON_OFF
                End If
                If Me.myTelFaxVoiceCheck.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myTelFaxVoiceCheck = COMMON_ON
                Else
                    Me.myTelFaxVoiceCheck = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsRing() As Boolean
            Get
                ' Shares the RingPattern field. A pattern name such as the default "Normal" reads
                ' as False, and setting this property replaces the pattern with "On" or "Off".
                ' Empty text is also stored back as "Off".
                If myRingPattern Is Nothing OrElse myRingPattern.Length = 0 Then
                    myRingPattern = COMMON_OFF
                End If
                If myRingPattern.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRingPattern = COMMON_ON
                Else
                    myRingPattern = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
