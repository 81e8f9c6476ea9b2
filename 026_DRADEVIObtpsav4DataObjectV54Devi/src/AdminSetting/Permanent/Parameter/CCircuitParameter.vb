' Holds circuit parameters as strings plus two nested setting objects, under the XML type name
' "CircuitParameter". Two Boolean encodings sit side by side. AutoCircuitChange and
' AnsweringDevice hold "True"/"False" text read through CType. TelFaxVoiceCheck and
' ExternalPhoneSeparation hold "On"/"Off" text read by exact comparison. Copy builds a fresh
' instance and takes the nested objects from their own Copy methods. Equals compares the same
' twelve members in the same order and stops at the first difference. The XmlIgnore properties
' give Boolean access without adding elements to the serialized form.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType fixes the serialized type name as "CircuitParameter", so renaming the class leaves
    ''' existing XML readable, but editing this attribute changes the name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CircuitParameter")> _
    Public Class CCircuitParameter

        ''' --------------------------------------------------------------
        '''  Const
        ''' --------------------------------------------------------------
        Public Const DialType_Pb As String = "Pb"
		''' <summary>
		''' Intended DialType values; the setter does not enforce them, and the field starts at
		''' "Pb".
		''' </summary>
		Public Const DialType_Pps10 As String = "Pps10"
		Public Const DialType_Pps20 As String = "Pps20"

		''' <summary>
		''' ReceiveType values; the field starts at "Auto", and any other text is stored unchecked.
		''' </summary>
		Public Const ReceiveType_Auto As String = "Auto"
        Public Const ReceiveType_Manual As String = "Manual"

        ''' <summary>
        ''' The "On"/"Off" pair used by TelFaxVoiceCheck and ExternalPhoneSeparation and by their
        ''' Is... wrappers.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' --------------------------------------------------------------
        '''  Properties
        ''' --------------------------------------------------------------
        Private myDialType As String = DialType_Pb
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal value As String)
                myDialType = value
            End Set
        End Property

        Private myReceiveType As String = ReceiveType_Auto
        Public Property ReceiveType() As String
            Get
                Return myReceiveType
            End Get
            Set(ByVal value As String)
                myReceiveType = value
            End Set
        End Property

        ''' <summary>
        ''' NumberOfReceive, TimeOfReceive, NumberOfReDial and IntervalOfReDial hold number-like
        ''' values as text, with no parsing or range check here. Their defaults differ: "" for three
        ''' of them and "0" for TimeOfReceive. Equals treats "" and "0" as different values.
        ''' </summary>
        Private myNumberOfReceive As String = ""
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal value As String)
                myNumberOfReceive = value
            End Set
        End Property

        Private myTimeOfReceive As String = "0"
        Public Property TimeOfReceive() As String
            Get
                Return myTimeOfReceive
            End Get
            Set(ByVal value As String)
                myTimeOfReceive = value
            End Set
        End Property

        Private myNumberOfReDial As String = ""
        Public Property NumberOfReDial() As String
            Get
                Return myNumberOfReDial
            End Get
            Set(ByVal value As String)
                myNumberOfReDial = value
            End Set
        End Property

        Private myIntervalOfReDial As String = ""
        Public Property IntervalOfReDial() As String
            Get
                Return myIntervalOfReDial
            End Get
            Set(ByVal value As String)
                myIntervalOfReDial = value
            End Set
        End Property

        ''' <summary>
        ''' CStr(False) yields "False", so the default reads as False through IsAutoCircuitChange
        ''' without throwing.
        ''' </summary>
        Private myAutoCircuitChange As String = CStr(False)
        Public Property AutoCircuitChange() As String
            Get
                Return myAutoCircuitChange
            End Get
            Set(ByVal value As String)
                myAutoCircuitChange = value
            End Set
        End Property

        Private myTelFaxVoiceCheck As String = COMMON_OFF
        Public Property TelFaxVoiceCheck() As String
            Get
                Return myTelFaxVoiceCheck
            End Get
            Set(ByVal value As String)
                myTelFaxVoiceCheck = value
            End Set
        End Property

        ''' <summary>
        ''' The initialiser creates the nested object, so it is not Nothing after construction. If a
        ''' caller assigns Nothing, Copy and Equals throw NullReferenceException when they reach it.
        ''' </summary>
        Private myOuterTelephone As New COuterTelephone
        Public Property OuterTelephone() As COuterTelephone
            Get
                Return myOuterTelephone
            End Get
            Set(ByVal value As COuterTelephone)
                myOuterTelephone = value
            End Set
        End Property

        Private myAnsweringDevice As String = CStr(False)
        Public Property AnsweringDevice() As String
            Get
                Return myAnsweringDevice
            End Get
            Set(ByVal value As String)
                myAnsweringDevice = value
            End Set
        End Property

		''' <summary>
		''' The setter keeps the given reference, so a caller still holding that object can change
		''' this parameter's monitor settings afterwards.
		''' </summary>
		Private myCircuitMonitorSound As New CCircuitMonitorSound
		Public Property CircuitMonitorSound() As CCircuitMonitorSound
			Get
				Return Me.myCircuitMonitorSound
			End Get
			Set(ByVal Value As CCircuitMonitorSound)
				Me.myCircuitMonitorSound = Value
			End Set
		End Property

		Private myExternalPhoneSeparation As String = COMMON_OFF
        Public Property ExternalPhoneSeparation() As String
            Get
				Return Me.myExternalPhoneSeparation
            End Get
            Set(ByVal value As String)
				Me.myExternalPhoneSeparation = value
            End Set
        End Property

        ''' --------------------------------------------------------------
        '''  Method
        ''' --------------------------------------------------------------
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The new instance first gets the class defaults, and then every member is overwritten.
        ''' CircuitMonitorSound.Copy returns a new object carrying the same four strings.
        ''' OuterTelephone is whatever its own Copy returns.
        ''' </summary>
        Public Function Copy() As CCircuitParameter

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
                .OuterTelephone = Me.OuterTelephone.Copy()
                .AnsweringDevice = Me.AnsweringDevice
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy()
                .ExternalPhoneSeparation = Me.ExternalPhoneSeparation
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' String members use ordinal, case-sensitive String.Equals, so "True" and "true" differ
        ''' here even though the Is... properties may read them alike. Nested objects use their own
        ''' Equals. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCircuitParameter) As Boolean

            With objInfo

                If (Not DialType.Equals(.DialType)) Then
                    Return False
                End If

                If (Not ReceiveType.Equals(.ReceiveType)) Then
                    Return False
                End If

                If (Not NumberOfReceive.Equals(.NumberOfReceive)) Then
                    Return False
                End If

                If (Not TimeOfReceive.Equals(.TimeOfReceive)) Then
                    Return False
                End If

                If (Not NumberOfReDial.Equals(.NumberOfReDial)) Then
                    Return False
                End If

                If (Not IntervalOfReDial.Equals(.IntervalOfReDial)) Then
                    Return False
                End If

                If (Not AutoCircuitChange.Equals(.AutoCircuitChange)) Then
                    Return False
                End If

                If (Not TelFaxVoiceCheck.Equals(.TelFaxVoiceCheck)) Then
                    Return False
                End If

                If (Not OuterTelephone.Equals(.OuterTelephone)) Then
                    Return False
                End If

                If (Not AnsweringDevice.Equals(.AnsweringDevice)) Then
                    Return False
                End If
				' CircuitMonitorSound.Equals compares its strings case-sensitively. A monitor
				' setting whose Enable was written through IsEnable ("false") therefore differs
				' from one still holding the default "False".
				If (Not CircuitMonitorSound.Equals(.CircuitMonitorSound)) Then
					Return False
				End If
                If (Not ExternalPhoneSeparation.Equals(.ExternalPhoneSeparation)) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' CType here is VB's string-to-Boolean conversion. "True" or "False" in any letter case
        ''' converts, while empty text, or text that is neither a Boolean word nor a number, makes
        ''' the getter throw InvalidCastException. The setter writes "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                Return CType(myAutoCircuitChange, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myAutoCircuitChange = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsAutoCircuitChange, applied to AnsweringDevice, whose "False"
        ''' default reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                Return CType(myAnsweringDevice, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myAnsweringDevice = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' The getter first replaces Nothing or empty with "Off", so reading it can change
        ''' ExternalPhoneSeparation. After that only an exact "On" gives True; "on" or "ON" read as
        ''' False, and nothing here throws.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExternalPhoneSeparation() As Boolean
			Get
				If Me.myExternalPhoneSeparation Is Nothing OrElse Me.myExternalPhoneSeparation.Length = 0 Then
					Me.myExternalPhoneSeparation = COMMON_OFF
				End If

				If Me.myExternalPhoneSeparation.Equals(COMMON_ON) Then
					Return True
				End If

				Return False
            End Get
            Set(ByVal value As Boolean)
				' The setter writes only the two constants, so a value set through here compares
				' equal to one set directly to "On" or "Off".
				If value Then
					Me.myExternalPhoneSeparation = COMMON_ON
				Else
					Me.myExternalPhoneSeparation = COMMON_OFF
				End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsTelFaxVoiceCheck() As Boolean
            Get

				' Same normalise-then-compare pattern as IsExternalPhoneSeparation: Nothing or
				' empty becomes "Off" in the field, and only an exact "On" returns True.
				If Me.myTelFaxVoiceCheck Is Nothing OrElse Me.myTelFaxVoiceCheck.Length = 0 Then
					Me.myTelFaxVoiceCheck = COMMON_OFF
                End If

				If Me.myTelFaxVoiceCheck.Equals(COMMON_ON) Then
					Return True
                End If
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


    End Class
End Namespace
