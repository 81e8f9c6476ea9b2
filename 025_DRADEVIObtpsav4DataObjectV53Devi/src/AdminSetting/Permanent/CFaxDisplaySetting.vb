' Holds eight fax on/off switches, each stored as a string, and pairs every switch with a Boolean
' Is property that reads and writes the same field. The string properties are what XML
' serialization sees; the Boolean views carry XmlIgnore and only translate between True and On,
' and False and Off. The string setters accept any text, while the Boolean getters treat anything
' but a case-insensitive On as False and repair Nothing or empty values to Off. Copy and Equals
' work on the string form, so two objects can read alike through the Boolean views yet compare
' unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' Every switch starts at Off here and again in the constructor, so an object whose setters
        ''' are never called serializes all eight as Off.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF
        Private myForcedMemoryReceived As String = COM_OFF
        Private myRejectCalls As String = COM_OFF
        Private myRelay As String = COM_OFF
        Private myReTransmission As String = COM_OFF
        Private myDialIn As String = COM_OFF
        Private myRemoteRX As String = COM_OFF
        Private myNumberDisplay As String = COM_OFF

        'default value save to xml-file
        Private Const COM_ON As String = "On"
        ''' <summary>
        ''' Both constants are private, so outside code sets the string properties with literal text
        ''' or goes through the Boolean properties, whose setters store only these two exact values.
        ''' </summary>
        Private Const COM_OFF As String = "Off"

        ''' <summary>[Input area] [xsd:string]Setting the operation when the specified line is
        ''' disconnected due to a problem when the microfilm is issued.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal value As String)
                ' Stored as given with no check; a value such as Yes or an empty string is kept,
                ' and only the Boolean view later interprets it.
                Me.myClosedAreaRX = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Setting to forcibly receive a facsimile document stored
        ''' in an external facsimile device, when the card for IP facsimile driver
        ''' is not mounted.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                Me.myForcedMemoryReceived = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Setting regarding another fax call while receive/
        ''' transmission.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal value As String)
                Me.myRejectCalls = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Set whether to allow connection to
        ''' W-Fax transmission.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal value As String)
                Me.myRelay = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Set whether to automatically retransmit a facsimile doc-
        ''' ument from the queue, when a facsimile transmission to a specified
        ''' recipient fails due to a transmission error or busy line.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal value As String)
                Me.myReTransmission = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Set whether to allow connection from unregistered facsimile
        ''' device.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal value As String)
                Me.myDialIn = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Set whether to perform relay broadcast by remote accept-
        ''' ing request from other facsimile.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal value As String)
                Me.myRemoteRX = value
            End Set
        End Property
        ''' <summary>[Input area] [xsd:string]Set whether to display the sender"s telephone number on base-
        ''' unit's control panel.
        ''' setting value: On/Off</summary>
        ''' <value>default= off, list= on, off</value>
        ''' <remarks></remarks>
        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal value As String)
                Me.myNumberDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Contructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Sets each switch to Off after the field initializers have run, so every new
            ' instance, including the one Copy builds, starts with all eight at Off.
            Me.myClosedAreaRX = COM_OFF
            Me.myForcedMemoryReceived = COM_OFF
            Me.myRejectCalls = COM_OFF
            Me.myRelay = COM_OFF
            Me.myReTransmission = COM_OFF
            Me.myDialIn = COM_OFF
            Me.myRemoteRX = COM_OFF
            Me.myNumberDisplay = COM_OFF
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            ' The new instance starts all Off, and each of the eight strings is then assigned
            ' directly; later setter calls on either object replace its own field, so the copy
            ' does not follow changes to this object.
            Dim cls As New CFaxDisplaySetting
            With cls
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            With objInfo
                ' Compares in declaration order and stops at the first differing switch.
                ' String.Equals here is ordinal and case-sensitive, so on in one object and On in
                ' the other give False even though IsClosedAreaRX returns True for both. objInfo
                ' must not be Nothing.
                If (Not Me.ClosedAreaRX.Equals(.ClosedAreaRX)) Then
                    Return False
                ElseIf (Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived)) Then
                    Return False
                ElseIf (Not Me.RejectCalls.Equals(.RejectCalls)) Then
                    Return False
                ElseIf (Not Me.Relay.Equals(.Relay)) Then
                    Return False
                ElseIf (Not Me.ReTransmission.Equals(.ReTransmission)) Then
                    Return False
                ElseIf (Not Me.DialIn.Equals(.DialIn)) Then
                    Return False
                ElseIf (Not Me.RemoteRX.Equals(.RemoteRX)) Then
                    Return False
                ElseIf (Not Me.NumberDisplay.Equals(.NumberDisplay)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Normalizes before testing: Nothing or an empty string is overwritten with Off,
                ' so merely reading this property changes the stored value and what gets
                ' serialized afterwards.
                If (Me.myClosedAreaRX Is Nothing OrElse Me.myClosedAreaRX.Length = 0) Then
                    Me.myClosedAreaRX = COM_OFF
                End If
                ' Both sides are upper-cased, so On, on and ON all read as True; any other text,
                ' such as Yes, reads as False but stays stored as it was.
                If (Me.myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True stores exactly On and False exactly Off, replacing whatever text was there,
                ' including a value like oN that the getter already read as True.
                If (value) Then
                    Me.myClosedAreaRX = COM_ON
                Else
                    Me.myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same repair-then-test rule as IsClosedAreaRX: an empty ForcedMemoryReceived
                ' string is rewritten to Off on the first read.
                If (Me.myForcedMemoryReceived Is Nothing OrElse Me.myForcedMemoryReceived.Length = 0) Then
                    Me.myForcedMemoryReceived = COM_OFF
                End If
                If (Me.myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myForcedMemoryReceived = COM_ON
                Else
                    Me.myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' With the field at Nothing, a read returns False and leaves Off stored in
                ' RejectCalls.
                If (Me.myRejectCalls Is Nothing OrElse Me.myRejectCalls.Length = 0) Then
                    Me.myRejectCalls = COM_OFF
                End If
                ' A stored value of oN gives True here, while the RejectCalls string property
                ' still returns oN.
                If (Me.myRejectCalls.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myRejectCalls = COM_ON
                Else
                    Me.myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' An empty ReTransmission string reads as False and is rewritten to Off, so a
                ' later Equals against an object holding Off returns True.
                If (Me.myReTransmission Is Nothing OrElse Me.myReTransmission.Length = 0) Then
                    Me.myReTransmission = COM_OFF
                End If
                ' Case-insensitive test: a stored ON turns retransmission on here, though Equals
                ' still tells ON apart from On.
                If (Me.myReTransmission.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myReTransmission = COM_ON
                Else
                    Me.myReTransmission = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Repairs a missing Relay value to Off before testing it, matching the other
                ' switches.
                If (Me.myRelay Is Nothing OrElse Me.myRelay.Length = 0) Then
                    Me.myRelay = COM_OFF
                End If
                ' Only a case-insensitive On counts; a stored value such as Enabled reads as
                ' False.
                If (Me.myRelay.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myRelay = COM_ON
                Else
                    Me.myRelay = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' Reading IsDialIn can change DialIn: Nothing becomes Off, which is then what
                ' serialization writes.
                If (Me.myDialIn Is Nothing OrElse Me.myDialIn.Length = 0) Then
                    Me.myDialIn = COM_OFF
                End If
                If (Me.myDialIn.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myDialIn = COM_ON
                Else
                    Me.myDialIn = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' Same normalization for RemoteRX; an empty value reads as False and is stored as
                ' Off.
                If (Me.myRemoteRX Is Nothing OrElse Me.myRemoteRX.Length = 0) Then
                    Me.myRemoteRX = COM_OFF
                End If
                If (Me.myRemoteRX.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myRemoteRX = COM_ON
                Else
                    Me.myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' The last switch follows the same rule: the NumberDisplay field is repaired to
                ' Off when Nothing or empty, then compared to On ignoring case.
                If (Me.myNumberDisplay Is Nothing OrElse Me.myNumberDisplay.Length = 0) Then
                    Me.myNumberDisplay = COM_OFF
                End If
                If (Me.myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper())) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical value, so setting True then reading NumberDisplay returns
                ' exactly On.
                If (value) Then
                    Me.myNumberDisplay = COM_ON
                Else
                    Me.myNumberDisplay = COM_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
