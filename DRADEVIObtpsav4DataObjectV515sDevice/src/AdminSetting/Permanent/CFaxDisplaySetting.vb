' Stores eight fax display switches as "On"/"Off" strings, each with a Boolean Is view. The string
' properties are plain storage. Copy duplicates all eight strings into a new instance, and Equals
' compares them in declaration order with case-sensitive string equality. The Is properties read
' the same fields case-insensitively and normalise missing values to "Off", so the string view and
' the Boolean view can disagree on what counts as equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CFaxDisplaySettingæƒ…å ±
    ''' </summary>
    Public Class CFaxDisplaySetting

#Region "Const Field"
        ''' <summary>
        ''' These are the private spellings of the switch values. The Is setters write exactly
        ''' these, while the getters compare after ToUpper, so "on", "On" and "ON" all read as True.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"
#End Region

#Region "Member"
        ''' <summary>
        ''' Every switch starts as "Off", so a new instance reads False on all eight Boolean views.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF
        Private myForcedMemoryReceived As String = COM_OFF
        Private myRejectCalls As String = COM_OFF
        Private myRelay As String = COM_OFF
        Private myReTransmission As String = COM_OFF
        Private myDialIn As String = COM_OFF
        Private myRemoteRX As String = COM_OFF
        Private myNumberDisplay As String = COM_OFF
#End Region

#Region "Property"
        ''' <summary>
        ''' ClosedAreaRXã®å¯å¦
        ''' </summary>
        Public Property ClosedAreaRX() As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal _Value As String)
                ' The string setters store any value unchanged, including Nothing, lowercase forms
                ' or unrelated text. Only the Is setters limit the field to the two constants.
                myClosedAreaRX = _Value
            End Set
        End Property
        ''' <summary>
        ''' å¼·åˆ¶ãƒ¡ãƒ¢ãƒªå—ä¿¡ã®å¯å¦
        ''' </summary>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal _Value As String)
                myForcedMemoryReceived = _Value
            End Set
        End Property
        ''' <summary>
        ''' RejectCallã®å¯å¦
        ''' </summary>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal _Value As String)
                myRejectCalls = _Value
            End Set
        End Property
        ''' <summary>
        ''' ä¸­ç¶™ä¼é€æŒ‡ç¤ºã®å¯å¦
        ''' </summary>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal _Value As String)
                myRelay = _Value
            End Set
        End Property
        ''' <summary>
        ''' è‡ªå‹•å†é€šä¿¡ã®å¯å¦
        ''' </summary>
        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal _Value As String)
                myReTransmission = _Value
            End Set
        End Property
        ''' <summary>
        ''' å¤–éƒ¨ã‚’æŽ¥ç¶šã®å¯å¦
        ''' </summary>
        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal _Value As String)
                myDialIn = _Value
            End Set
        End Property
        ''' <summary>
        ''' é ç«¯å—ä¿¡ã®å¯å¦
        ''' </summary>
        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal _Value As String)
                myRemoteRX = _Value
            End Set
        End Property
        ''' <summary>
        ''' ç•ªå·è¡¨ç¤ºã®å¯å¦
        ''' </summary>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal _Value As String)
                myNumberDisplay = _Value
            End Set
        End Property

#End Region

#Region "Copy/Equals"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CFaxDisplaySetting

            ' A fresh instance starts with all eight switches at "Off", and each is overwritten
            ' below. Strings are immutable, so assigning the same references leaves the two
            ' objects independent.
            Dim obj As New CFaxDisplaySetting

            With obj
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With

            ' The copy carries the raw strings, so Nothing or nonstandard text is reproduced
            ' rather than normalised.
            Return obj

        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            ' objInfo must not be Nothing, and every string on this side must be non-Nothing,
            ' since each check calls Equals on this object's value. A Nothing on the other side
            ' simply gives False. The comparison is ordinal and case-sensitive: "on" against "On"
            ' returns False even though both Is properties read True.
            With objInfo
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then
                    Return False
                End If
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then
                    Return False
                End If
                If Me.RejectCalls.Equals(.RejectCalls) = False Then
                    Return False
                End If
                If Me.Relay.Equals(.Relay) = False Then
                    Return False
                End If
                If Me.ReTransmission.Equals(.ReTransmission) = False Then
                    Return False
                End If
                If Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                If Me.RemoteRX.Equals(.RemoteRX) = False Then
                    Return False
                End If
                ' NumberDisplay is the last check, so reaching the end means all eight strings
                ' matched exactly.
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

#Region "StateCheck"
        ''' <summary>
        ''' Closed Area RXã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Nothing or an empty string is replaced by "Off" in the field. Reading the flag
                ' therefore also changes what ClosedAreaRX returns from then on, and later calls
                ' find no Nothing on this side.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                    myClosedAreaRX = COM_OFF
                End If
                ' ToUpper on both sides makes the test case-insensitive: "on" becomes "ON" and
                ' matches. Any text other than some casing of "On" gives False. ToUpper follows
                ' the current culture.
                If myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores one of the exact constants, so setting a value and reading
                ' it back returns the same Boolean.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' å¼·åˆ¶ãƒ¡ãƒ¢ãƒªå—ä¿¡ã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' The same normalisation applies as in the other Is getters: Nothing or empty
                ' becomes "Off" in myForcedMemoryReceived before the check.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                    myForcedMemoryReceived = COM_OFF
                End If
                If myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reject Callsã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' An empty myRejectCalls is rewritten to "Off" here, so calling the getter changes
                ' the stored string.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                    myRejectCalls = COM_OFF
                End If
                If myRejectCalls.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' è‡ªå‹•å†é€šä¿¡ã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' The ReTransmission string is normalised the same way, so after this read an
                ' empty value has become "Off".
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                    myReTransmission = COM_OFF
                End If
                If myReTransmission.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Relayæ©Ÿèƒ½ã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Relay follows the same rule: missing text counts as Off and is stored as "Off".
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                    myRelay = COM_OFF
                End If
                If myRelay.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' å¤–éƒ¨ã‚’æŽ¥ç¶šã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' For DialIn, Nothing or empty is saved back as "Off" before the case-insensitive
                ' test.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                    myDialIn = COM_OFF
                End If
                If myDialIn.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDialIn = COM_ON
                Else
                    myDialIn = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' é ç«¯å—ä¿¡ã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' RemoteRX uses the same normalisation and comparison as the other switches.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                    myRemoteRX = COM_OFF
                End If
                If myRemoteRX.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ç•ªå·è¡¨ç¤ºã®å¯å¦
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' NumberDisplay uses the same pattern. Example: a stored "ON" reads True, while
                ' "yes" reads False and stays unchanged in the field.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                    myNumberDisplay = COM_OFF
                End If
                If myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
