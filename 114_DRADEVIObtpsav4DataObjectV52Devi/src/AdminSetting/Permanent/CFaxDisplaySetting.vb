Namespace AdminSetting.Permanent
''' <summary>
''' Add New Area(Fax File Index).
''' </summary>
Public Class CFaxDisplaySetting

#Region "Constant"
    ''' <summary>
    ''' These are the only values the Boolean setters ever write; the Boolean getters compare
    ''' against COM_ON after upper-casing both sides.
    ''' </summary>
    Private Const COM_ON As String = "On"
    Private Const COM_OFF As String = "Off"
#End Region

#Region "Members"
    ''' <summary>
    ''' Every flag starts as "Off", so a new instance reports False from each Boolean property and
    ''' equals any other new instance.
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

    ''' <summary>
    ''' Closed Area (Receive)
    ''' </summary>
    Public Property ClosedAreaRX() As String
        Get
            Return myClosedAreaRX
        End Get
        Set(ByVal Value As String)
            ' The String setters store any text unchanged, Nothing included; only the Boolean
            ' setters limit a field to "On" or "Off".
            myClosedAreaRX = Value
        End Set
    End Property

    Public Property ForcedMemoryReceived() As String
        Get
            Return myForcedMemoryReceived
        End Get
        Set(ByVal Value As String)
            myForcedMemoryReceived = Value
        End Set
    End Property

    ''' <summary>
    ''' Reject Calls
    ''' </summary>
    Public Property RejectCalls() As String
        Get
            Return myRejectCalls
        End Get
        Set(ByVal Value As String)
            myRejectCalls = Value
        End Set
    End Property

    Public Property Relay() As String
        Get
            Return myRelay
        End Get
        Set(ByVal Value As String)
            myRelay = Value
        End Set
    End Property

    ''' <summary>
    ''' Re-Transmission (Memory TX)
    ''' </summary>
    Public Property ReTransmission() As String
        Get
            Return myReTransmission
        End Get
        Set(ByVal Value As String)
            myReTransmission = Value
        End Set
    End Property

    ''' <summary>
    ''' Dial in
    ''' </summary>
    Public Property DialIn() As String
        Get
            Return myDialIn
        End Get
        Set(ByVal Value As String)
            myDialIn = Value
        End Set
    End Property

    ''' <summary>
    ''' Remote RX
    ''' </summary>
    Public Property RemoteRX() As String
        Get
            Return myRemoteRX
        End Get
        Set(ByVal Value As String)
            myRemoteRX = Value
        End Set
    End Property

    ''' <summary>
    ''' Call Number Display
    ''' </summary>
    Public Property NumberDisplay() As String
        Get
            Return myNumberDisplay
        End Get
        Set(ByVal Value As String)
            myNumberDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of [CFaxDisplaySetting].
    ''' </summary>
    ''' <returns>CFaxDisplaySetting</returns>
    Public Function Copy() As CFaxDisplaySetting
        ' Copy goes through the String properties, so values carry over exactly as stored, with no
        ' normalization of Nothing, empty or odd casing. Strings are immutable in .NET, so the
        ' copy shares no mutable state with this instance.
        Dim objCopy As New CFaxDisplaySetting
        With objCopy
            .ClosedAreaRX = Me.ClosedAreaRX
            .ForcedMemoryReceived = Me.ForcedMemoryReceived
            .RejectCalls = Me.RejectCalls
            .Relay = Me.Relay
            .ReTransmission = Me.ReTransmission
            .DialIn = Me.DialIn
            .RemoteRX = Me.RemoteRX
            .NumberDisplay = Me.NumberDisplay

        End With

        Return objCopy

    End Function

    ''' <summary>
    ''' Compare the current [CFaxDisplaySetting] with another [CFaxDisplaySetting].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        ' String.Equals here is ordinal and case-sensitive, so "on" versus "On" returns False.
        ' Each of this instance's eight strings and objInfo itself must be non-Nothing, because
        ' members are called on them. A Nothing string on the other side simply compares unequal.
        With objInfo
            If Not (Me.ClosedAreaRX.Equals(.ClosedAreaRX)) Then
                Return False
            End If

            If Not (Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived)) Then
                Return False
            End If

            If Not (Me.RejectCalls.Equals(.RejectCalls)) Then
                Return False
            End If

            If Not (Me.Relay.Equals(.Relay)) Then
                Return False
            End If

            If Not (Me.ReTransmission.Equals(.ReTransmission)) Then
                Return False
            End If

            If Not (Me.DialIn.Equals(.DialIn)) Then
                Return False
            End If

            If Not (Me.RemoteRX.Equals(.RemoteRX)) Then
                Return False
            End If

            If Not (Me.NumberDisplay.Equals(.NumberDisplay)) Then
                Return False
            End If
        End With

        Return True
    End Function

#Region "Logic property"

    ''' <summary>
    ''' XmlIgnore keeps this Boolean out of the XML, so the flag is serialized only once, through
    ''' its String property.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsClosedAreaRX() As Boolean
        Get
            ' A missing or empty value counts as "Off" and is written back to the field, so a
            ' later Equals or serialization sees "Off" rather than Nothing.
            If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF

            ' Casing is ignored: a stored "on" becomes "ON", which matches "ON" and gives True.
            ' Any other text, such as "Yes", gives False.
            If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writing through the Boolean always stores the canonical "On" or "Off" spelling, so
            ' values set this way compare equal in Equals.
            If Value Then
                myClosedAreaRX = COM_ON
            Else
                myClosedAreaRX = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same normalize-then-compare rule as IsClosedAreaRX, applied to the ForcedMemoryReceived
    ''' field.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsForcedMemoryReceived() As Boolean
        Get
            If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF

            If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myForcedMemoryReceived = COM_ON
            Else
                myForcedMemoryReceived = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading this property may replace a Nothing RejectCalls value with "Off" as a side effect.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsRejectCalls() As Boolean
        Get
            If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF

            If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myRejectCalls = COM_ON
            Else
                myRejectCalls = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the ReTransmission field. Only "On" in any casing yields True.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsReTransmission() As Boolean
        Get
            If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF

            If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myReTransmission = COM_ON
            Else
                myReTransmission = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Relay has no Boolean default beyond "Off": an empty or Nothing field reads as False and is
    ''' stored as "Off".
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsRelay() As Boolean
        Get
            If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF

            If myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myRelay = COM_ON
            Else
                myRelay = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting True stores "On" in the DialIn field, which the String property then returns.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsDialIn() As Boolean
        Get
            If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF

            If myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myDialIn = COM_ON
            Else
                myDialIn = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for RemoteRX: case-insensitive read, canonical write.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsRemoteRX() As Boolean
        Get
            If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF

            If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myRemoteRX = COM_ON
            Else
                myRemoteRX = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last flag follows the same rules, so IsNumberDisplay and NumberDisplay always agree
    ''' after any Boolean write.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsNumberDisplay() As Boolean
        Get
            If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF

            If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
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
