' Keeps eight fax display switches, each stored as the text "On" or "Off", with a Boolean view of
' each one. The string properties carry the value through XML serialization. Every Is* property is
' marked XmlIgnore and only translates to and from that same text. Copy and Equals work on the
' strings alone, so the Boolean views play no part in them.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

#Region " Const "

        ''' <summary>
        ''' The Is* getters compare against these constants without regard to case, while Equals
        ''' compares the stored strings exactly.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

#End Region

#Region " Public Member Variables "

        ''' <summary>
        ''' Each field holds the raw text. The string setters accept any value, including Nothing or
        ''' mixed case, without checking.
        ''' </summary>
        Private myClosedAreaRX As String
        Private myForcedMemoryReceived As String
        Private myRejectCalls As String
        Private myRelay As String
        Private myReTransmission As String
        Private myDialIn As String
        Private myRemoteRX As String
        Private myNumberDisplay As String


#End Region

#Region "Public Members Functions"

        ''' <summary>
        ''' Every switch starts as "Off", so a new instance reads False from all eight Is*
        ''' properties and equals any other new instance.
        ''' </summary>
        Public Sub New()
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
        ''' Strings are assigned directly. Because .NET strings are immutable, the copy and the
        ''' original cannot affect each other through these fields.
        ''' </summary>
        Public Function Copy() As CFaxDisplaySetting
            Dim objCopy As New CFaxDisplaySetting
            objCopy.ClosedAreaRX = Me.ClosedAreaRX
            objCopy.ForcedMemoryReceived = Me.ForcedMemoryReceived
            objCopy.RejectCalls = Me.RejectCalls
            objCopy.Relay = Me.Relay
            objCopy.ReTransmission = Me.ReTransmission
            objCopy.DialIn = Me.DialIn
            objCopy.RemoteRX = Me.RemoteRX
            objCopy.NumberDisplay = Me.NumberDisplay
            Return objCopy
        End Function

        ''' <summary>
        ''' Comparison is ordinal and case-sensitive, checked in field order, and returns False at
        ''' the first difference. For example, "ON" against "On" is a mismatch here, even though
        ''' both read True through the Is* properties. A Nothing on the other side just gives False.
        ''' A Nothing on this side raises NullReferenceException unless the matching Is* getter has
        ''' already replaced it with "Off".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            With objInfo
                If Not Me.ClosedAreaRX.Equals(.ClosedAreaRX) Then Return False
                If Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then Return False
                If Not Me.RejectCalls.Equals(.RejectCalls) Then Return False
                If Not Me.Relay.Equals(.Relay) Then Return False
                If Not Me.ReTransmission.Equals(.ReTransmission) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteRX.Equals(.RemoteRX) Then Return False
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Public Property "

        ''' <summary>
        ''' The string properties expose the raw field with no normalisation, so a value read here
        ''' can be Nothing or differ in case from the constants.
        ''' </summary>
        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal value As String)
                Me.myClosedAreaRX = value
            End Set
        End Property

        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                Me.myForcedMemoryReceived = value
            End Set
        End Property

        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal value As String)
                Me.myRejectCalls = value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal value As String)
                Me.myRelay = value
            End Set
        End Property

        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal value As String)
                Me.myReTransmission = value
            End Set
        End Property

        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal value As String)
                Me.myDialIn = value
            End Set
        End Property

        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal value As String)
                Me.myRemoteRX = value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal value As String)
                Me.myNumberDisplay = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Nothing and an empty string are both rewritten to "Off" in the field, so this
                ' getter changes stored state as well as reading it.
                If Me.myClosedAreaRX Is Nothing Then
                    Me.myClosedAreaRX = COM_OFF
                ElseIf Me.myClosedAreaRX.Length = 0 Then
                    Me.myClosedAreaRX = COM_OFF
                End If
                ' Both sides are upper-cased, so "on", "ON" and "On" all give True. Any other
                ' text, such as "Yes", gives False.
                If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Both branches write the exact constants, which puts the field back in the form
                ' Equals expects.
                If value Then
                    Me.myClosedAreaRX = COM_ON
                Else
                    Me.myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                If Me.myForcedMemoryReceived Is Nothing Then
                    Me.myForcedMemoryReceived = COM_OFF
                ElseIf Me.myForcedMemoryReceived.Length = 0 Then
                    Me.myForcedMemoryReceived = COM_OFF
                End If
                If Me.myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myForcedMemoryReceived = COM_ON
                Else
                    Me.myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Suppose a raw setter stored "". Reading this property leaves the field as "Off",
                ' so a later Equals against an instance still holding "" returns False.
                If Me.myRejectCalls Is Nothing Then
                    Me.myRejectCalls = COM_OFF
                ElseIf Me.myRejectCalls.Length = 0 Then
                    Me.myRejectCalls = COM_OFF
                End If
                If Me.myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRejectCalls = COM_ON
                Else
                    Me.myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' Normalising here, before ToUpper, keeps the call from failing when the field was
                ' set to Nothing through ReTransmission.
                If Me.myReTransmission Is Nothing Then
                    Me.myReTransmission = COM_OFF
                ElseIf Me.myReTransmission.Length = 0 Then
                    Me.myReTransmission = COM_OFF
                End If
                If Me.myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myReTransmission = COM_ON
                Else
                    Me.myReTransmission = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Any text other than a case variant of "On" reads False. An unexpected value such
                ' as "Auto" is treated as off but is not rewritten.
                If Me.myRelay Is Nothing Then
                    Me.myRelay = COM_OFF
                ElseIf Me.myRelay.Length = 0 Then
                    Me.myRelay = COM_OFF
                End If
                If Me.myRelay.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRelay = COM_ON
                Else
                    Me.myRelay = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' Only Nothing and the empty string are replaced. Whitespace such as " " is kept
                ' as it is and reads as False.
                If Me.myDialIn Is Nothing Then
                    Me.myDialIn = COM_OFF
                ElseIf Me.myDialIn.Length = 0 Then
                    Me.myDialIn = COM_OFF
                End If
                If Me.myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myDialIn = COM_ON
                Else
                    Me.myDialIn = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' As with the other switches, the stored text, not this Boolean, is what Copy
                ' duplicates and Equals compares.
                If Me.myRemoteRX Is Nothing Then
                    Me.myRemoteRX = COM_OFF
                ElseIf Me.myRemoteRX.Length = 0 Then
                    Me.myRemoteRX = COM_OFF
                End If
                If Me.myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRemoteRX = COM_ON
                Else
                    Me.myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                If Me.myNumberDisplay Is Nothing Then
                    Me.myNumberDisplay = COM_OFF
                ElseIf Me.myNumberDisplay.Length = 0 Then
                    Me.myNumberDisplay = COM_OFF
                End If
                If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Assigning True and then reading NumberDisplay gives exactly "On", in the same
                ' constant form the constructor uses for "Off".
                If value Then
                    Me.myNumberDisplay = COM_ON
                Else
                    Me.myNumberDisplay = COM_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
