' Holds eight fax display switches, each stored as a string that the constructor sets to "Off".
' Each string has a matching Boolean property that reads and writes it. Copy duplicates the
' strings and Equals compares them. The Boolean properties carry XmlIgnore, so XmlSerializer
' writes only the string forms. Reading a Boolean property first turns a Nothing or empty string
' into "Off", then matches "On" without regard to case, while Equals compares the raw strings
' case-sensitively.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
''' <summary>
''' FaxDisplaySettingŔÇëŠ
''' </summary>
Public Class CFaxDisplaySetting
    ''' <summary>ClosedAreaRX</summary>
    Private myClosedAreaRX As String
    ''' <summary>ForcedMemoryReceived</summary>
    Private myForcedMemoryReceived As String
    ''' <summary>RejectCalls</summary>
    Private myRejectCalls As String
    ''' <summary>Relay</summary>
    Private myRelay As String
    ''' <summary>ReTransmission</summary>
    Private myReTransmission As String
    ''' <summary>DialIn</summary>
    Private myDialIn As String
    ''' <summary>RemoteRX</summary>
    Private myRemoteRX As String
    ''' <summary>NumberDisplay</summary>
    Private myNumberDisplay As String

    ''<summary>̏ëek</summary>
    Private Const COM_ON As String = "On"          'On
    ''' <summary>
    ''' COM_OFF is the constructor default for every switch. It is also what a Boolean getter puts
    ''' in place of a Nothing or empty string, and what every Boolean setter writes for False.
    ''' </summary>
    Private Const COM_OFF As String = "Off"        'Off

    ''' <summary>ClosedAreaRX</summary>
    Public Property ClosedAreaRX() As String
        Get
            Return myClosedAreaRX
        End Get
        Set(ByVal Value As String)
            myClosedAreaRX = Value
        End Set
    End Property

    ''' <summary>ForcedMemoryReceived</summary>
    Public Property ForcedMemoryReceived() As String
        Get
            Return myForcedMemoryReceived
        End Get
        Set(ByVal Value As String)
            myForcedMemoryReceived = Value
        End Set
    End Property

    ''' <summary>RejectCalls</summary>
    Public Property RejectCalls() As String
        Get
            Return myRejectCalls
        End Get
        Set(ByVal Value As String)
            myRejectCalls = Value
        End Set
    End Property

    ''' <summary>Relay</summary>
    Public Property Relay() As String
        Get
            Return myRelay
        End Get
        Set(ByVal Value As String)
            myRelay = Value
        End Set
    End Property

    ''' <summary>ReTransmission</summary>
    Public Property ReTransmission() As String
        Get
            Return myReTransmission
        End Get
        Set(ByVal Value As String)
            myReTransmission = Value
        End Set
    End Property

    ''' <summary>DialIn</summary>
    Public Property DialIn() As String
        Get
            Return myDialIn
        End Get
        Set(ByVal Value As String)
            myDialIn = Value
        End Set
    End Property

    ''' <summary>RemoteRX</summary>
    Public Property RemoteRX() As String
        Get
            Return myRemoteRX
        End Get
        Set(ByVal Value As String)
            myRemoteRX = Value
        End Set
    End Property

    ''' <summary>NumberDisplay</summary>
    Public Property NumberDisplay() As String
        Get
            Return myNumberDisplay
        End Get
        Set(ByVal Value As String)
            myNumberDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        ' Every switch starts with a value, so on a freshly built instance Equals can call
        ' String.Equals on each field without meeting Nothing.
        myClosedAreaRX = COM_OFF
        myForcedMemoryReceived = COM_OFF
        myRejectCalls = COM_OFF
        myRelay = COM_OFF
        myReTransmission = COM_OFF
        myDialIn = COM_OFF
        myRemoteRX = COM_OFF
        myNumberDisplay = COM_OFF
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CFaxDisplaySetting
        Dim cdisp As New CFaxDisplaySetting
        With cdisp
            ' Strings are immutable, so copying the references gives an independent copy. Values
            ' are copied exactly as stored, including case variants such as "ON" and Nothing.
            .ClosedAreaRX = Me.ClosedAreaRX
            .ForcedMemoryReceived = Me.ForcedMemoryReceived
            .RejectCalls = Me.RejectCalls
            .Relay = Me.Relay
            .ReTransmission = Me.ReTransmission
            .DialIn = Me.DialIn
            .RemoteRX = Me.RemoteRX
            .NumberDisplay = Me.NumberDisplay
        End With

        Return cdisp
    End Function


    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        With objInfo
            ''ClosedAreaRX
            If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then
                Return False
            End If

            ''ForcedMemoryReceived
            If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then
                Return False
            End If

            ''RejectCalls
            If Me.RejectCalls.Equals(.RejectCalls) = False Then
                Return False
            End If

            ''Relay
            If Me.Relay.Equals(.Relay) = False Then
                Return False
            End If

            ''ReTransmission
            If Me.ReTransmission.Equals(.ReTransmission) = False Then
                Return False
            End If

            ''DialIn
            If Me.DialIn.Equals(.DialIn) = False Then
                Return False
            End If

            ''RemoteRX
            If Me.RemoteRX.Equals(.RemoteRX) = False Then
                Return False
            End If

            ''NumberDisplay
            If Me.NumberDisplay.Equals(.NumberDisplay) = False Then
                Return False
            End If


        End With

        Return True
    End Function


    ''' <summary>
    ''' ClosedAreaRX ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsClosedAreaRX() As Boolean
        Get
            ' Normalizing writes back to the field, so a get can change what Equals and Copy see
            ' later. For example, a Nothing field becomes "Off".
            If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                myClosedAreaRX = COM_OFF
            End If
            ' Both sides are upper-cased before comparing, so "on", "On" and "ON" all read True,
            ' while any other text, such as "Yes" or "1", reads False.
            If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter only ever stores one of the two canonical strings, so a value written
            ' here compares equal to a fresh instance's "Off" or to another "On".
            If value = True Then
                myClosedAreaRX = COM_ON
            Else
                myClosedAreaRX = COM_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' ForcedMemoryReceivedݒ ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsForcedMemoryReceived() As Boolean
        Get
            ' Uses the same normalization as the ClosedAreaRX getter: an empty string read here
            ' leaves the field holding "Off".
            If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                myForcedMemoryReceived = COM_OFF
            End If
            ' A stored "oN" becomes "ON" after ToUpper and reads True.
            If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writing False stores "Off" even when the field was Nothing, after which Equals can
            ' compare this field without failing.
            If value = True Then
                myForcedMemoryReceived = COM_ON
            Else
                myForcedMemoryReceived = COM_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' RejectCalls ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsRejectCalls() As Boolean
        Get
            ' After this check the field is never Nothing or empty, because the getter itself has
            ' put "Off" there.
            If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                myRejectCalls = COM_OFF
            End If
            ' A stored "Off", "off" or any unknown text reads False. Only a case-insensitive "On"
            ' reads True.
            If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True stores "On" exactly, so Equals sees the same string that the constant
            ' holds.
            If value = True Then
                myRejectCalls = COM_ON
            Else
                myRejectCalls = COM_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' ReTransmission ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsReTransmission() As Boolean
        Get
            ' A Nothing ReTransmission left after deserialization reads as False and is rewritten
            ' to "Off" by this get.
            If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                myReTransmission = COM_OFF
            End If
            ' Because of the upper-casing, "ON" read from storage gives True here, yet Equals
            ' still treats it as different from "On".
            If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myReTransmission = COM_ON
            Else
                myReTransmission = COM_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' Relay ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsRelay() As Boolean
        Get
            ' Reading Relay through this property repairs a Nothing or empty field to "Off" before
            ' the comparison below.
            If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                myRelay = COM_OFF
            End If
            ' The test is case-insensitive, so "on" and "On" both read True.
            If myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myRelay = COM_ON
            Else
                myRelay = COM_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' DialIn ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsDialIn() As Boolean
        Get
            ' A Nothing or empty DialIn field is replaced with "Off" before it is tested.
            If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                myDialIn = COM_OFF
            End If
            ' Only a case-insensitive "On" reads True; every other stored value reads False.
            If myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myDialIn = COM_ON
            Else
                myDialIn = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' RemoteRX ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsRemoteRX() As Boolean
        Get
            ' An empty RemoteRX string reads as False and is rewritten to "Off" by this get.
            If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                myRemoteRX = COM_OFF
            End If
            ' A stored "ON" gives "ON" = "ON" here and reads True.
            If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myRemoteRX = COM_ON
            Else
                myRemoteRX = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumberDisplay ^vpeB
    ''' </summary>
    <XmlIgnore()> Public Property IsNumberDisplay() As Boolean
        Get
            ' A Nothing NumberDisplay field is rewritten to "Off" on read, so the getter never
            ' dereferences Nothing.
            If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                myNumberDisplay = COM_OFF
            End If
            ' Only a case-insensitive match with "On" gives True; for example, "Off" and
            ' "Disabled" both read False.
            If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter only writes "On" or "Off", so after any set the field is one of the two
            ' values the getter recognizes.
            If value = True Then
                myNumberDisplay = COM_ON
            Else
                myNumberDisplay = COM_OFF
            End If
        End Set
    End Property
End Class
End Namespace
