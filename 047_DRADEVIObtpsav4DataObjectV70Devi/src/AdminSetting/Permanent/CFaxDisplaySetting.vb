' Holds eight fax display switches. Each is stored as an "On"/"Off" string for XML serialization
' and exposed again as an XmlIgnore Boolean property. The constructor sets every switch to "Off",
' and Copy and Equals handle all eight strings in the same order. The Boolean getters rewrite a
' Nothing or empty string to "Off" in the field and match "On" in any letter case. Equals, by
' contrast, compares the raw strings exactly.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' Backing strings for the eight switches. The string properties return them as stored,
        ''' with no check that they hold "On" or "Off".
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
        ''' These are private, so callers outside the class that set the string properties must
        ''' supply the literals themselves.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                Me.myClosedAreaRX = Value
            End Set
        End Property

        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                Me.myForcedMemoryReceived = Value
            End Set
        End Property

        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal Value As String)
                Me.myRejectCalls = Value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal Value As String)
                Me.myRelay = Value
            End Set
        End Property

        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal Value As String)
                Me.myReTransmission = Value
            End Set
        End Property

        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal Value As String)
                Me.myDialIn = Value
            End Set
        End Property

        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal Value As String)
                Me.myRemoteRX = Value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Every switch starts at "Off", so a new instance has no Nothing field and every Boolean
        ''' view reads False.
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
        ''' Copies the eight strings directly. Strings are immutable in .NET, so a later change to a
        ''' switch on one object replaces that object's reference and does not reach the other.
        ''' </summary>
        Public Function Copy() As CFaxDisplaySetting

            Dim objWkCFaxDisplaySetting As New CFaxDisplaySetting
            objWkCFaxDisplaySetting.ClosedAreaRX = Me.ClosedAreaRX
            objWkCFaxDisplaySetting.ForcedMemoryReceived = Me.ForcedMemoryReceived
            objWkCFaxDisplaySetting.RejectCalls = Me.RejectCalls
            objWkCFaxDisplaySetting.Relay = Me.Relay
            objWkCFaxDisplaySetting.ReTransmission = Me.ReTransmission
            objWkCFaxDisplaySetting.DialIn = Me.DialIn
            objWkCFaxDisplaySetting.RemoteRX = Me.RemoteRX
            objWkCFaxDisplaySetting.NumberDisplay = Me.NumberDisplay
            Return objWkCFaxDisplaySetting

        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive string comparison, so "on" and "On" count as different here
        ''' even though the Boolean getters read both as True. The fields of this instance and
        ''' objInfo itself must not be Nothing. Returns False at the first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            With objInfo
                If Not Me.ClosedAreaRX.Equals(.ClosedAreaRX) Then Return False
                If Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then Return False
                If Not Me.RejectCalls.Equals(.RejectCalls) Then Return False
                If Not Me.Relay.Equals(.Relay) Then Return False
                If Not Me.ReTransmission.Equals(.ReTransmission) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteRX.Equals(.RemoteRX) Then Return False
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then Return False
                Return True
            End With

        End Function

        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Reading this property rewrites a Nothing or empty field to "Off" as a side
                ' effect. Both sides are upper-cased before the match, so "on", "On" and "ON" all
                ' give True, and anything else, such as "Yes", gives False.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                    myClosedAreaRX = COM_OFF
                End If

                If myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal value As Boolean)
                ' Writes only the canonical "On" or "Off" literal, so a value set here reads back
                ' the same through the string property and compares cleanly in Equals.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set

        End Property

        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Reading this getter can change how Equals turns out. Suppose this object holds
                ' "Off" and the other holds Nothing: Equals returns False. After the other
                ' object's IsForcedMemoryReceived has been read once, its field is "Off" and
                ' Equals returns True.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                    myForcedMemoryReceived = COM_OFF
                End If

                If myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper()) Then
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

        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Returns False for any text other than "On" in some letter case. Stray values
                ' stay in the field unchanged, because only Nothing and "" are rewritten.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                    myRejectCalls = COM_OFF
                End If

                If myRejectCalls.ToUpper().Equals(COM_ON.ToUpper()) Then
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

        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' For example, a field holding "ON" reads True here but stays "ON" in the field.
                ' The getter rewrites only empty values, and the match upper-cases a temporary
                ' string.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                    myReTransmission = COM_OFF
                End If

                If myReTransmission.ToUpper().Equals(COM_ON.ToUpper()) Then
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

        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Setting False writes "Off" even when the field held Nothing. Calling this setter
                ' is one way to put the field into a comparable state before Equals.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                    myRelay = COM_OFF
                End If

                If myRelay.ToUpper().Equals(COM_ON.ToUpper()) Then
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

        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' The Boolean is worked out from the backing string on every read; no cached flag
                ' has to be kept in sync.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                    myDialIn = COM_OFF
                End If

                If myDialIn.ToUpper().Equals(COM_ON.ToUpper()) Then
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

        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' Marked XmlIgnore, so the serializer writes only the RemoteRX string and does not
                ' emit this derived value a second time.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                    myRemoteRX = COM_OFF
                End If

                If myRemoteRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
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

        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' A field of "" becomes "Off" and reads False; "On" in any letter case reads True.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                    myNumberDisplay = COM_OFF
                End If

                If myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper()) Then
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

    End Class
End Namespace
