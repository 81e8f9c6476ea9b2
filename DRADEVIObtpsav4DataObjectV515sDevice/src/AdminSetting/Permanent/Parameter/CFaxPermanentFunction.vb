' Stores permanent fax function settings, mostly as strings, plus a nested CSendAuthPassword
' object. Several settings are On/Off switches kept as the text of FUNC_STAUS_ON or
' FUNC_STAUS_OFF. The string properties carry that text to and from XML, while the Is... Boolean
' properties are marked XmlIgnore and only translate to and from it. Copy and Equals cover the
' twelve stored properties and reach into the nested object through its own Copy and Equals. The
' Boolean getters do not all read the text the same way, so a value other than "On" or "Off" can
' read differently depending on the property.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxPermanentFunction
        Private myFCode As String
        Private myNumberDisplay As String
        Private myNameDisplay As String
        Private myBind As String
        Private myInputTwiceSend As String
        Private myInputTwiceRegistration As String
        Private mySendAuthPassword As CSendAuthPassword
        Private myRelay As String
        Private myRelayPrinting As String
        Private myDisplayDestinationCheck As String
        Private myCancelStampSetting As String
        Private myFaxJobLimit As String

        ''' <summary>
        ''' Every Boolean setter writes exactly one of these two strings, the getters test against
        ''' them, and XML carries them unchanged.
        ''' </summary>
        Public Const FUNC_STAUS_ON As String = "On"
        Public Const FUNC_STAUS_OFF As String = "Off"

        Public Property FCode() As String
            Get
                Return myFCode
            End Get
            Set(ByVal value As String)
                myFCode = value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal value As String)
                myNameDisplay = value
            End Set
        End Property

        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal value As String)
                myBind = value
            End Set
        End Property

        Public Property InputTwiceSend() As String
            Get
                Return myInputTwiceSend
            End Get
            Set(ByVal value As String)
                myInputTwiceSend = value
            End Set
        End Property

        Public Property InputTwiceRegistration() As String
            Get
                Return myInputTwiceRegistration
            End Get
            Set(ByVal value As String)
                myInputTwiceRegistration = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call members on this object, so it must not be Nothing when either is
        ''' used.
        ''' </summary>
        Public Property SendAuthPassword() As CSendAuthPassword
            Get
                Return mySendAuthPassword
            End Get
            Set(ByVal value As CSendAuthPassword)
                mySendAuthPassword = value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        Public Property RelayPrinting() As String
            Get
                Return myRelayPrinting
            End Get
            Set(ByVal value As String)
                myRelayPrinting = value
            End Set
        End Property

        Public Property DisplayDestinationCheck() As String
            Get
                Return myDisplayDestinationCheck
            End Get
            Set(ByVal value As String)
                myDisplayDestinationCheck = value
            End Set
        End Property

        Public Property CancelStampSetting() As String
            Get
                Return myCancelStampSetting
            End Get
            Set(ByVal value As String)
                myCancelStampSetting = value
            End Set
        End Property

        Public Property FaxJobLimit() As String
            Get
                Return myFaxJobLimit
            End Get
            Set(ByVal value As String)
                myFaxJobLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Only InputTwiceSend, InputTwiceRegistration and FaxJobLimit start as "Off". Relay,
        ''' RelayPrinting, DisplayDestinationCheck and CancelStampSetting start empty, and their
        ''' Is... getters read that as True because only the exact text "Off" reads as False. The
        ''' nested password object is created here so that Copy and Equals can call into it on a new
        ''' instance.
        ''' </summary>
        Public Sub New()
            myFCode = ""
            myNumberDisplay = ""
            myNameDisplay = ""
            myBind = ""
            myInputTwiceSend = FUNC_STAUS_OFF
            myInputTwiceRegistration = FUNC_STAUS_OFF
            mySendAuthPassword = New CSendAuthPassword
            myRelay = ""
            myRelayPrinting = ""
            myDisplayDestinationCheck = ""
            myCancelStampSetting = ""
            myFaxJobLimit = FUNC_STAUS_OFF
        End Sub

        ''' <summary>
        ''' The strings are shared, but SendAuthPassword is replaced by its own Copy, so the new
        ''' instance does not share that object with this one.
        ''' </summary>
        Public Function Copy() As CFaxPermanentFunction
            Dim returnValue As New CFaxPermanentFunction

            With returnValue
                .FCode = FCode
                .NumberDisplay = NumberDisplay
                .NameDisplay = NameDisplay
                .Bind = Bind
                .InputTwiceSend = InputTwiceSend
                .InputTwiceRegistration = InputTwiceRegistration
                .SendAuthPassword = SendAuthPassword.Copy
                .Relay = Relay
                .RelayPrinting = RelayPrinting
                .DisplayDestinationCheck = DisplayDestinationCheck
                .CancelStampSetting = CancelStampSetting
                .FaxJobLimit = FaxJobLimit
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. String fields are compared with ordinal String.Equals, so
        ''' "On" and "on" count as different even though the Boolean views may agree. The nested
        ''' password comparison is left to CSendAuthPassword.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxPermanentFunction) As Boolean
            With objInfo
                If FCode.Equals(.FCode) = False Then Return False
                If NumberDisplay.Equals(.NumberDisplay) = False Then Return False
                If NameDisplay.Equals(.NameDisplay) = False Then Return False
                If Bind.Equals(.Bind) = False Then Return False
                If InputTwiceSend.Equals(.InputTwiceSend) = False Then Return False
                If InputTwiceRegistration.Equals(.InputTwiceRegistration) = False Then Return False
                If SendAuthPassword.Equals(.SendAuthPassword) = False Then Return False
                If Relay.Equals(.Relay) = False Then Return False
                If RelayPrinting.Equals(.RelayPrinting) = False Then Return False
                If DisplayDestinationCheck.Equals(.DisplayDestinationCheck) = False Then Return False
                If CancelStampSetting.Equals(.CancelStampSetting) = False Then Return False
                If FaxJobLimit.Equals(.FaxJobLimit) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this view out of serialization, so the value travels only through
        ''' InputTwiceSend. Anything but the exact text "Off" reads as True, including an empty
        ''' string or Nothing; for example, "" gives True and "Off" gives False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInputTwiceSend() As Boolean
            Get
                If myInputTwiceSend = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constant strings, so a round trip through this setter turns
                ' any other text into "On" or "Off".
                If value Then
                    myInputTwiceSend = FUNC_STAUS_ON
                Else
                    myInputTwiceSend = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as IsInputTwiceSend: only "Off" reads as False. The constructor
        ''' sets "Off", so a new instance reads False here.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInputTwiceRegistration() As Boolean
            Get
                If myInputTwiceRegistration = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myInputTwiceRegistration = FUNC_STAUS_ON
                Else
                    myInputTwiceRegistration = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads the Relay text with the same rule. Relay starts empty, so a new instance reads
        ''' True here until this setter or Relay writes "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsmyRelay() As Boolean
            Get
                If myRelay = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRelay = FUNC_STAUS_ON
                Else
                    myRelay = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same rule to RelayPrinting, which also starts empty and so reads True on a
        ''' new instance.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelayPrinting() As Boolean
            Get
                If myRelayPrinting = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRelayPrinting = FUNC_STAUS_ON
                Else
                    myRelayPrinting = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same rule to DisplayDestinationCheck, whose empty starting value reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayDestinationCheck() As Boolean
            Get
                If myDisplayDestinationCheck = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDisplayDestinationCheck = FUNC_STAUS_ON
                Else
                    myDisplayDestinationCheck = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same rule to CancelStampSetting, whose empty starting value reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCancelStampSetting() As Boolean
            Get
                If myCancelStampSetting = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCancelStampSetting = FUNC_STAUS_ON
                Else
                    myCancelStampSetting = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other Boolean views, this one reads True only for the exact text "On". "Off",
        ''' "", Nothing or any other text reads False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxJobLimit() As Boolean
            Get
                ' Reading the property writes "Off" back into an empty or Nothing field. After one
                ' read, FaxJobLimit and Equals see "Off" instead of the empty value, and the next
                ' serialization writes "Off".
                If String.IsNullOrEmpty(myFaxJobLimit) Then
                    myFaxJobLimit = FUNC_STAUS_OFF
                End If

                ' String.Equals here is ordinal, so "on" reads as False.
                If myFaxJobLimit.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxJobLimit = FUNC_STAUS_ON
                Else
                    myFaxJobLimit = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
