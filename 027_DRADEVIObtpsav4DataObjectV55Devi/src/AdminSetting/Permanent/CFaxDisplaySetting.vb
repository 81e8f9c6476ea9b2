' Stores eight fax on/off settings as strings that default to "Off", each paired with a Boolean
' Is* view marked XmlIgnore, so XML serialization writes only the strings. The Boolean setters
' always write exactly COM_ON or COM_OFF. The getters first turn an empty or Nothing value into
' COM_OFF and then compare case-insensitively. Copy and Equals work only on the string properties,
' and Equals is case-sensitive. Two instances whose Boolean views all agree can therefore still
' compare unequal if the stored spellings differ.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CFaxDisplaySetting
#Region "  >>> Field  "

        ''' <summary>
        ''' Every setting defaults to COM_OFF. Referring to the constant declared below is valid
        ''' because constants are resolved at compile time regardless of their position.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF    ' Common:OnOff
        Private myForcedMemoryReceived As String = COM_OFF    ' Common:OnOff
        Private myRejectCalls As String = COM_OFF    ' Common:OnOff
        Private myRelay As String = COM_OFF    ' Common:OnOff
        Private myReTransmission As String = COM_OFF    ' Common:OnOff
        Private myDialIn As String = COM_OFF    ' Common:OnOff
        Private myRemoteRX As String = COM_OFF    ' Common:OnOff
        Private myNumberDisplay As String = COM_OFF    ' Common:OnOff

        ''' <summary>
        ''' These are the only two values the Boolean setters write. The string properties
        ''' themselves accept any text.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

#End Region

#Region "  >>> Propaty  "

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


#End Region

#Region "  >>> Method  "

        Public Function Copy() As CFaxDisplaySetting
            ' The clone starts with every setting Off and then has each one overwritten. The
            ' strings need no deeper copy because they are immutable.
            Dim packClone As New CFaxDisplaySetting

            With packClone
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With

            Return packClone

        End Function

        ''' <summary>
        ''' Compares the eight strings in order with ordinal, case-sensitive equality and stops at
        ''' the first difference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            Dim CommoninfoDest As CFaxDisplaySetting = objInfo

            ' Example: "on" here against "On" there returns False, even though IsClosedAreaRX is
            ' True on both.
            If Me.ClosedAreaRX.Equals(CommoninfoDest.ClosedAreaRX) = False Then Return False
            If Me.ForcedMemoryReceived.Equals(CommoninfoDest.ForcedMemoryReceived) = False Then Return False
            If Me.RejectCalls.Equals(CommoninfoDest.RejectCalls) = False Then Return False
            If Me.Relay.Equals(CommoninfoDest.Relay) = False Then Return False
            If Me.ReTransmission.Equals(CommoninfoDest.ReTransmission) = False Then Return False
            If Me.DialIn.Equals(CommoninfoDest.DialIn) = False Then Return False
            If Me.RemoteRX.Equals(CommoninfoDest.RemoteRX) = False Then Return False
            If Me.NumberDisplay.Equals(CommoninfoDest.NumberDisplay) = False Then Return False

            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XML serialization, so the setting is stored
        ''' only once, as ClosedAreaRX.
        ''' </summary>
        <XmlIgnore()> Public Property IsClosedAreaRX() As Boolean
            Get
                ' Reading the flag changes an empty or Nothing value to COM_OFF in the field
                ' itself. A later ClosedAreaRX read then returns "Off", and an Equals result can
                ' change after this getter runs.
                If String.IsNullOrEmpty(myClosedAreaRX) Then myClosedAreaRX = COM_OFF
                ' Both sides are upper-cased before comparing, so "on", "ON" and "On" all read as
                ' True. Any other text, such as "Yes", reads as False.
                If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical "On" or "Off" spelling whatever case the previous value
                ' used.
                If Value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same normalize-then-compare steps as IsClosedAreaRX, so reading this can change
                ' a stored empty string to "Off".
                If String.IsNullOrEmpty(myForcedMemoryReceived) Then myForcedMemoryReceived = COM_OFF
                If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsRejectCalls() As Boolean
            Get
                ' Same rule: empty becomes COM_OFF, and any case of "on" counts as True.
                If String.IsNullOrEmpty(myRejectCalls) Then myRejectCalls = COM_OFF
                If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsReTransmission() As Boolean
            Get
                ' Same normalization and case-insensitive test, applied to ReTransmission.
                If String.IsNullOrEmpty(myReTransmission) Then myReTransmission = COM_OFF
                If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsRelay() As Boolean
            Get
                ' Same normalization and case-insensitive test, applied to Relay.
                If String.IsNullOrEmpty(myRelay) Then myRelay = COM_OFF
                If myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsDialIn() As Boolean
            Get
                ' Same normalization and case-insensitive test, applied to DialIn.
                If String.IsNullOrEmpty(myDialIn) Then myDialIn = COM_OFF
                If myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myDialIn = COM_ON
                Else
                    myDialIn = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsRemoteRX() As Boolean
            Get
                ' Same normalization and case-insensitive test, applied to RemoteRX.
                If String.IsNullOrEmpty(myRemoteRX) Then myRemoteRX = COM_OFF
                If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsNumberDisplay() As Boolean
            Get
                ' Same normalization and case-insensitive test, applied to NumberDisplay.
                If String.IsNullOrEmpty(myNumberDisplay) Then myNumberDisplay = COM_OFF
                If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
