' Keeps a set of fax on/off options as strings that serialize to XML, each defaulting to "Off",
' and pairs every string with a Boolean view marked XmlIgnore so only the strings are written out.
' Each Boolean getter reads the same backing field as its string property: a Nothing or empty
' value is first rewritten to "Off" in the field, then compared case-insensitively with "On". The
' Boolean setters store only the exact words "On" or "Off". Copy and Equals work on the string
' properties alone, so two settings can differ for Equals yet read the same through every Boolean
' view.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' Field initializers can use COM_OFF although the constant is declared further down,
        ''' because constants are resolved at compile time rather than in declaration order.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF
        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                Me.myClosedAreaRX = Value
            End Set
        End Property

        Private myForcedMemoryReceived As String = COM_OFF
        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                Me.myForcedMemoryReceived = Value
            End Set
        End Property
        Private myRejectCalls As String = COM_OFF
        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal Value As String)
                Me.myRejectCalls = Value
            End Set
        End Property

        Private myRelay As String = COM_OFF
        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal Value As String)
                Me.myRelay = Value
            End Set
        End Property

        Private myReTransmission As String = COM_OFF
        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal Value As String)
                Me.myReTransmission = Value
            End Set
        End Property
        Private myDialIn As String = COM_OFF
        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal Value As String)
                Me.myDialIn = Value
            End Set
        End Property

        Private myRemoteRX As String = COM_OFF
        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal Value As String)
                Me.myRemoteRX = Value
            End Set
        End Property


        Private myNumberDisplay As String = COM_OFF
        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' The canonical values written by the Boolean setters; any other stored text, such as
        ''' "Yes", reads as False through the Boolean view but is kept and serialized unchanged.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        ''' <summary>
        ''' Nothing to set up here, since every option already starts as "Off" from its field
        ''' initializer.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives a copy that no later change to
        ''' this instance can affect.
        ''' </summary>
        Public Function Copy() As CFaxDisplaySetting
            Dim getCls As New CFaxDisplaySetting
            With getCls
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With
            Return getCls
        End Function

        ''' <summary>
        ''' Uses case-sensitive String.Equals, so "on" and "On" count as different even though both
        ''' read True through the Boolean views. A Nothing argument, or a Nothing value on this
        ''' instance set through a string property, raises NullReferenceException; the check stops
        ''' at the first differing option.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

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
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' Boolean view of ClosedAreaRX; XmlIgnore keeps it out of serialization so the option is
        ''' written only once, as the string.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsClosedAreaRX() As Boolean
            Get

                ' Reading has a side effect: a Nothing or empty field is replaced by "Off" here,
                ' so a later Equals or serialization sees "Off" instead of the empty value.
                If Me.myClosedAreaRX Is Nothing OrElse Me.myClosedAreaRX.Length = 0 Then
                    Me.myClosedAreaRX = COM_OFF
                End If

                ' Both sides are upper-cased, so "on", "ON" and "On" all give True.
                If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the exact canonical word, which also replaces any mixed-case or
                ' unrecognised text the field held before.
                If value Then
                    Me.myClosedAreaRX = COM_ON
                Else
                    Me.myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same normalise-then-compare rule as IsClosedAreaRX, applied to ForcedMemoryReceived.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get

                If Me.myForcedMemoryReceived Is Nothing OrElse Me.myForcedMemoryReceived.Length = 0 Then
                    Me.myForcedMemoryReceived = COM_OFF
                End If

                If Me.myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myForcedMemoryReceived = COM_ON
                Else
                    Me.myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of RejectCalls; getting it turns a Nothing or empty string into "Off"
        ''' before the case-insensitive test.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsRejectCalls() As Boolean
            Get

                If Me.myRejectCalls Is Nothing OrElse Me.myRejectCalls.Length = 0 Then
                    Me.myRejectCalls = COM_OFF
                End If

                If Me.myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRejectCalls = COM_ON
                Else
                    Me.myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ReTransmission, following the same read normalisation and the same
        ''' "On"/"Off" write rule.
        ''' </summary>
        <XmlIgnoreAttribute()> _
         Public Property IsReTransmission() As Boolean
            Get

                If Me.myReTransmission Is Nothing OrElse Me.myReTransmission.Length = 0 Then
                    Me.myReTransmission = COM_OFF
                End If

                If Me.myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myReTransmission = COM_ON
                Else
                    Me.myReTransmission = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of Relay; for example a stored "oN" reads True, and setting False stores
        ''' "Off".
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsRelay() As Boolean
            Get

                If Me.myRelay Is Nothing OrElse Me.myRelay.Length = 0 Then
                    Me.myRelay = COM_OFF
                End If

                If Me.myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRelay = COM_ON
                Else
                    Me.myRelay = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of DialIn, with the same rules as the other views.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsDialIn() As Boolean
            Get
                If Me.myDialIn Is Nothing OrElse Me.myDialIn.Length = 0 Then
                    Me.myDialIn = COM_OFF
                End If

                If Me.myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myDialIn = COM_ON
                Else
                    Me.myDialIn = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of RemoteRX; a freshly constructed instance reads False because the field
        ''' starts as "Off".
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsRemoteRX() As Boolean
            Get
                If Me.myRemoteRX Is Nothing OrElse Me.myRemoteRX.Length = 0 Then
                    Me.myRemoteRX = COM_OFF
                End If

                If Me.myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myRemoteRX = COM_ON
                Else
                    Me.myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of NumberDisplay, the last of the eight option pairs, each kept in step
        ''' with its string through the shared backing field.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                If Me.myNumberDisplay Is Nothing OrElse Me.myNumberDisplay.Length = 0 Then
                    Me.myNumberDisplay = COM_OFF
                End If

                If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myNumberDisplay = COM_ON
                Else
                    Me.myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
