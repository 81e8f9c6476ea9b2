' Holds eight fax on/off settings as the text "On" or "Off", with a Boolean property beside each
' one. The constructor sets every setting to "Off". The Is* properties read the text
' case-insensitively, turn a missing value into "Off" as they read it, and write back exactly "On"
' or "Off". They are marked XmlIgnore, so only the string form goes to XML. Copy duplicates the
' eight strings, and Equals compares them ordinally in order.
Namespace AdminSetting.Permanent
Public Class CFaxDisplaySetting

#Region "Const"
    ''' <summary>
    ''' Private spellings written by the Is* setters and the constructor; readers compare against
    ''' COM_ON in upper case.
    ''' </summary>
    Private Const COM_ON As String = "On"
    Private Const COM_OFF As String = "Off"
#End Region

#Region "Properties"
    ''' <summary>
    ''' The string properties accept any text unchecked. Only the matching Is* property interprets
    ''' it.
    ''' </summary>
    Private myClosedAreaRX As String
    Public Property ClosedAreaRX() As String
        Get
            Return myClosedAreaRX
        End Get
        Set(ByVal Value As String)
            myClosedAreaRX = Value
        End Set
    End Property
    Private myForcedMemoryReceived As String
    Public Property ForcedMemoryReceived() As String
        Get
            Return myForcedMemoryReceived
        End Get
        Set(ByVal Value As String)
            myForcedMemoryReceived = Value
        End Set
    End Property
    Private myRejectCalls As String
    Public Property RejectCalls() As String
        Get
            Return myRejectCalls
        End Get
        Set(ByVal Value As String)
            myRejectCalls = Value
        End Set
    End Property
    Private myRelay As String
    Public Property Relay() As String
        Get
            Return myRelay
        End Get
        Set(ByVal Value As String)
            myRelay = Value
        End Set
    End Property
    Private myReTransmission As String
    Public Property ReTransmission() As String
        Get
            Return myReTransmission
        End Get
        Set(ByVal Value As String)
            myReTransmission = Value
        End Set
    End Property
    Private myDialIn As String
    Public Property DialIn() As String
        Get
            Return myDialIn
        End Get
        Set(ByVal Value As String)
            myDialIn = Value
        End Set
    End Property
    Private myRemoteRX As String
    Public Property RemoteRX() As String
        Get
            Return myRemoteRX
        End Get
        Set(ByVal Value As String)
            myRemoteRX = Value
        End Set
    End Property
    Private myNumberDisplay As String
    Public Property NumberDisplay() As String
        Get
            Return myNumberDisplay
        End Get
        Set(ByVal Value As String)
            myNumberDisplay = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' All eight settings start as "Off" rather than Nothing, so Equals and the Is* getters work on
    ''' a new object.
    ''' </summary>
    Public Sub New()
        myClosedAreaRX = COM_OFF
        myForcedMemoryReceived = COM_OFF
        myRejectCalls = COM_OFF
        myRelay = COM_OFF
        myReTransmission = COM_OFF
        myDialIn = COM_OFF
        myRemoteRX = COM_OFF
        myNumberDisplay = COM_OFF
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Strings are immutable, so direct assignment gives an independent copy.
    ''' </summary>
    Public Overloads Function Copy() As CFaxDisplaySetting
        Dim objInfo As New CFaxDisplaySetting()

        With objInfo
            .ClosedAreaRX = ClosedAreaRX
            .ForcedMemoryReceived = ForcedMemoryReceived
            .RejectCalls = RejectCalls
            .Relay = Relay
            .ReTransmission = ReTransmission
            .DialIn = DialIn
            .RemoteRX = RemoteRX
            .NumberDisplay = NumberDisplay
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' objInfo must not be Nothing. Unlike the Is* getters, this compares case-sensitively: "on"
    ''' and "On" count as different here even though both read as True.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        With objInfo
            ' An empty value on one side and "Off" on the other compare unequal until an Is*
            ' getter has normalized the empty one.
            If Not ClosedAreaRX.Equals(.ClosedAreaRX) Then Return False
            If Not ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then Return False
            If Not RejectCalls.Equals(.RejectCalls) Then Return False
            If Not Relay.Equals(.Relay) Then Return False
            If Not ReTransmission.Equals(.ReTransmission) Then Return False
            If Not DialIn.Equals(.DialIn) Then Return False
            If Not RemoteRX.Equals(.RemoteRX) Then Return False
            If Not NumberDisplay.Equals(.NumberDisplay) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "XmlIgnore methods"
    ' XmlIgnore method

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsClosedAreaRX() As Boolean
        Get
            ' Reading has a side effect: Nothing or "" is replaced in the field by "Off", so
            ' ClosedAreaRX returns "Off" afterwards.
            If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                myClosedAreaRX = COM_OFF
            End If
            ' Case-insensitive match: "on", "ON" and "On" give True; any other text, such as
            ' "Yes", gives False.
            If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes the exact spelling "On" or "Off", whatever case the value had before.
            If Value = True Then
                myClosedAreaRX = COM_ON
            Else
                myClosedAreaRX = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsForcedMemoryReceived() As Boolean
        Get
            ' Same normalization: an empty ForcedMemoryReceived becomes "Off" once this is read.
            If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                myForcedMemoryReceived = COM_OFF
            End If
            ' Only text equal to "On", ignoring case, reads as True.
            If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myForcedMemoryReceived = COM_ON
            Else
                myForcedMemoryReceived = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRejectCalls() As Boolean
        Get
            ' An unset RejectCalls is rewritten to "Off" here before the comparison.
            If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                myRejectCalls = COM_OFF
            End If
            If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' The setter stores the canonical "On", so Equals against another object set
                ' through IsRejectCalls matches.
                myRejectCalls = COM_ON
            Else
                myRejectCalls = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsReTransmission() As Boolean
        Get
            ' Nothing or "" in ReTransmission is turned into "Off" on read.
            If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                myReTransmission = COM_OFF
            End If
            If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myReTransmission = COM_ON
            Else
                myReTransmission = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRelay() As Boolean
        Get
            ' An empty Relay value is replaced with "Off" as a side effect of this getter.
            If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                myRelay = COM_OFF
            End If
            If myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' Writes "On" exactly; a previous value such as "ON" is replaced.
                myRelay = COM_ON
            Else
                myRelay = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDialIn() As Boolean
        Get
            ' Same read-time normalization for DialIn: Nothing or "" becomes "Off".
            If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                myDialIn = COM_OFF
            End If
            If myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myDialIn = COM_ON
            Else
                myDialIn = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRemoteRX() As Boolean
        Get
            ' An unset RemoteRX becomes "Off" on read, which changes what Equals will see.
            If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                myRemoteRX = COM_OFF
            End If
            ' ToUpper on both sides makes the match case-insensitive.
            If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myRemoteRX = COM_ON
            Else
                myRemoteRX = COM_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsNumberDisplay() As Boolean
        Get
            ' An empty NumberDisplay is rewritten to "Off" when read.
            If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                myNumberDisplay = COM_OFF
            End If
            If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myNumberDisplay = COM_ON
            Else
                ' False stores "Off", the same value the constructor uses.
                myNumberDisplay = COM_OFF
            End If
        End Set
    End Property
#End Region

End Class

End Namespace
