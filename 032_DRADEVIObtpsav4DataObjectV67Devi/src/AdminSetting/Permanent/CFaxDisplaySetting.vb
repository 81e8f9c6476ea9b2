' Holds eight on/off settings, each stored as text and each readable as a Boolean through a
' matching Is property that XML serialization skips. Every setting starts as Off in the
' constructor. The Is getters turn a Nothing or empty value into Off before testing it, and the Is
' setters write back only the exact texts On or Off. Copy and Equals work on the string
' properties, so they see whatever text was stored, including values other than On and Off. Equals
' stops at the first difference, in the order the string properties are declared.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' Backing fields for the string properties. The Is properties read and write them
        ''' directly, bypassing the string setters.
        ''' </summary>
        Private myClosedAreaRX As String
        Private myForcedMemoryReceived As String
        Private myRejectCalls As String
        Private myRelay As String
        Private myReTransmission As String
        Private myDialIn As String
        Private myRemoteRX As String
        Private myNumberDisplay As String

        ''' <summary>
        ''' These are private, so callers see only the texts the setters produce. The Is getters
        ''' compare upper-cased text, so a stored "ON", "on" or "On" all read as True.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

#Region "Properties"
        Public Property ClosedAreaRX As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal value As String)
                myClosedAreaRX = value
            End Set
        End Property
        Public Property ForcedMemoryReceived As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                myForcedMemoryReceived = value
            End Set
        End Property
        Public Property RejectCalls As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal value As String)
                myRejectCalls = value
            End Set
        End Property
        Public Property Relay As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property
        Public Property ReTransmission As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal value As String)
                myReTransmission = value
            End Set
        End Property
        Public Property DialIn As String
            Get
                Return myDialIn
            End Get
            Set(ByVal value As String)
                myDialIn = value
            End Set
        End Property
        Public Property RemoteRX As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal value As String)
                myRemoteRX = value
            End Set
        End Property
        Public Property NumberDisplay As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Setting every switch to Off keeps all eight fields non-Nothing, which Equals needs
        ''' because it calls .Equals on this instance's strings.
        ''' </summary>
        Public Sub New()
            ClosedAreaRX = COM_OFF
            ForcedMemoryReceived = COM_OFF
            RejectCalls = COM_OFF
            Relay = COM_OFF
            ReTransmission = COM_OFF
            DialIn = COM_OFF
            RemoteRX = COM_OFF
            NumberDisplay = COM_OFF
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CFaxDisplaySetting
            ' All eight values are strings, which .NET keeps immutable, so direct assignment
            ' leaves nothing shared that can change.
            Dim cln As New CFaxDisplaySetting
            With cln
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            ' Unlike the Is getters, this comparison is exact and case-sensitive. A switch stored
            ' as "ON" on one side and "On" on the other makes Equals return False, although both
            ' read as True. objInfo must not be Nothing.
            With objInfo
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then Return False
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then Return False
                If Me.RejectCalls.Equals(.RejectCalls) = False Then Return False
                If Me.Relay.Equals(.Relay) = False Then Return False
                If Me.ReTransmission.Equals(.ReTransmission) = False Then Return False
                If Me.DialIn.Equals(.DialIn) = False Then Return False
                If Me.RemoteRX.Equals(.RemoteRX) = False Then Return False
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then Return False
            End With
            Return True

        End Function

#End Region


#Region "Properties"
        <XmlIgnoreAttribute()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' A Nothing or empty value is replaced in the field itself. So merely reading
                ' IsClosedAreaRX can change the string that ClosedAreaRX, Copy and Equals see from
                ' "" to "Off".
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF
                ' Any text other than On, in any letter case, reads as False and is kept
                ' unchanged; "Yes" and "1" both read as False.
                If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical texts. After setting True, ClosedAreaRX returns exactly
                ' "On", even if it held "ON" before.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property
        <XmlIgnoreAttribute()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same normalization as IsClosedAreaRX: Nothing or empty becomes Off in the field
                ' before the case-insensitive test.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF
                If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
        <XmlIgnoreAttribute()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Reading this with RejectCalls holding "" stores "Off" and returns False. With
                ' "on" it returns True and leaves "on" stored.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF
                If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
        <XmlIgnoreAttribute()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' Normalizes myReTransmission in place before comparing, so a later Equals sees
                ' "Off" rather than the empty text.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF
                If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
        <XmlIgnoreAttribute()> _
        Public Property IsRelay() As Boolean
            Get
                ' Nothing or empty becomes Off here. The Is Nothing test comes first, so Length is
                ' never read on Nothing.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF
                If myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
        <XmlIgnoreAttribute()> _
        Public Property IsDialIn() As Boolean
            Get
                ' Same read rule for DialIn: blank means Off, and On matches regardless of letter
                ' case.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF
                If myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
        <XmlIgnoreAttribute()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' RemoteRX follows the same rule, and the normalization writes to the field, not
                ' through the RemoteRX setter.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF
                If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting True or False always replaces whatever text was stored, including
                ' unrecognized values.
                If value Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property
        <XmlIgnoreAttribute()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' Reading a blank value stores Off. So whether the Is properties are read before
                ' Equals runs can change what Equals returns.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF
                If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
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
