' Holds eight fax display switches, each kept as an "On"/"Off" string for serialization and
' mirrored by a Boolean Is property marked XmlIgnore. All eight start at "Off". Copy copies the
' strings into a new instance, and Equals compares them one by one with ordinal, case-sensitive
' string equality, returning at the first difference. The Boolean getters are case-insensitive and
' rewrite a Nothing or empty field to "Off", while the setters store only the exact "On" or "Off"
' text. So a stored "on" reads as True yet differs from "On" under Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
Public Class CFaxDisplaySetting
#Region "Definition"
    ''' <summary>
    ''' These constants are Private, so callers either set the strings directly or go through the
    ''' Boolean properties. The getters compare against them after uppercasing both sides.
    ''' </summary>
    Private Const COM_ON As String = "On"
    Private Const COM_OFF As String = "Off"
#End Region
#Region "Variable Declaration"
    ''' <summary>
    ''' Each field holds free text, and only the Is properties limit what is written to "On" or
    ''' "Off".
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
#Region "Property"
    '*	Property Name	:	ClosedAreaRX	*
    '*	Data Type(VB)	:	String			*
    '*	Data Type(CS)	:	string			*
    Public Property ClosedAreaRX() As String
        Get
            Return myClosedAreaRX
        End Get
        Set(ByVal Value As String)
            myClosedAreaRX = Value
        End Set
    End Property
    '*	Property Name	:	ForcedMemoryReceived	*
    '*	Data Type(VB)	:	String					*
    '*	Data Type(CS)	:	string					*
    Public Property ForcedMemoryReceived() As String
        Get
            Return myForcedMemoryReceived
        End Get
        Set(ByVal Value As String)
            myForcedMemoryReceived = Value
        End Set
    End Property
    '*	Property Name	:	RejectCalls	*
    '*	Data Type(VB)	:	String		*
    '*	Data Type(CS)	:	string		*
    Public Property RejectCalls() As String
        Get
            Return myRejectCalls
        End Get
        Set(ByVal Value As String)
            myRejectCalls = Value
        End Set
    End Property
    '*	Property Name	:	Relay	*
    '*	Data Type(VB)	:	String	*
    '*	Data Type(CS)	:	string	*
    Public Property Relay() As String
        Get
            Return myRelay
        End Get
        Set(ByVal Value As String)
            myRelay = Value
        End Set
    End Property
    '*	Property Name	:	ReTransmission	*
    '*	Data Type(VB)	:	String			*
    '*	Data Type(CS)	:	string			*
    Public Property ReTransmission() As String
        Get
            Return myReTransmission
        End Get
        Set(ByVal Value As String)
            myReTransmission = Value
        End Set
    End Property
    '*	Property Name	:	DialIn	*
    '*	Data Type(VB)	:	String	*
    '*	Data Type(CS)	:	string	*
    Public Property DialIn() As String
        Get
            Return myDialIn
        End Get
        Set(ByVal Value As String)
            myDialIn = Value
        End Set
    End Property
    '*	Property Name	:	RemoteRX	*
    '*	Data Type(VB)	:	String		*
    '*	Data Type(CS)	:	string		*
    Public Property RemoteRX() As String
        Get
            Return myRemoteRX
        End Get
        Set(ByVal Value As String)
            myRemoteRX = Value
        End Set
    End Property
    '*	Property Name	:	NumberDisplay	*
    '*	Data Type(VB)	:	String			*
    '*	Data Type(CS)	:	string			*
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
    Public Sub New()
        ' Every switch begins at "Off", so all eight Is properties read False on a new instance.
        myClosedAreaRX = CFaxDisplaySetting.COM_OFF
        myForcedMemoryReceived = CFaxDisplaySetting.COM_OFF
        myRejectCalls = CFaxDisplaySetting.COM_OFF
        myRelay = CFaxDisplaySetting.COM_OFF
        myReTransmission = CFaxDisplaySetting.COM_OFF
        myDialIn = CFaxDisplaySetting.COM_OFF
        myRemoteRX = CFaxDisplaySetting.COM_OFF
        myNumberDisplay = CFaxDisplaySetting.COM_OFF
    End Sub
#End Region

    '*	Method Name	:	Copy	*
    '*	Return Type	:	CFaxDisplaySetting	*
    '*	Arguments	:	NONE				*
    '*	Outline		:	copy				*
    Public Function Copy() As CFaxDisplaySetting
        ' The new instance already holds "Off" everywhere, and each assignment below overwrites
        ' that. Strings are immutable, so sharing them gives the copy no changeable state in
        ' common with this one.
        Dim objFaxDisplaySetting As New CFaxDisplaySetting

        With objFaxDisplaySetting
            .ClosedAreaRX = Me.ClosedAreaRX
            .ForcedMemoryReceived = Me.ForcedMemoryReceived
            .RejectCalls = Me.RejectCalls
            .Relay = Me.Relay
            .ReTransmission = Me.ReTransmission
            .DialIn = Me.DialIn
            .RemoteRX = Me.RemoteRX
            .NumberDisplay = Me.NumberDisplay
        End With

        Return objFaxDisplaySetting
    End Function

    '*	Method Name	:	Equals	*
    '*	Return Type	:	Boolean	*
    '*	Arguments	:	CFaxDisplaySetting	*
    '				objInfo									*
    '*	Outline		:	Inspection of equality		*
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        ' objInfo must not be Nothing, and each of this instance's eight strings must be set,
        ' because Equals is called on them. The first unequal field returns False.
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
            ' NumberDisplay is checked last, so reaching the end means all eight strings matched
            ' exactly.
            If Me.NumberDisplay.Equals(.NumberDisplay) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#Region "Property[IsClosedAreaRX]"
    ''' <summary>
    ''' Keeps this Boolean out of XML, so only the ClosedAreaRX string is written.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsClosedAreaRX() As Boolean
        Get
            ' Nothing or empty becomes "Off" in the field itself, so a later Equals or
            ' serialization sees "Off".
            If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                myClosedAreaRX = CFaxDisplaySetting.COM_OFF
            End If
            ' The check is case-insensitive: "on", "On" and "ON" give True, while "Off", "Yes" or
            ' any other text gives False.
            If myClosedAreaRX.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' The setter writes the exact "On" or "Off" text, whatever case was stored before.
                myClosedAreaRX = CFaxDisplaySetting.COM_ON
            Else
                myClosedAreaRX = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsForcedMemoryReceived]"
    ''' <summary>
    ''' Boolean view of ForcedMemoryReceived, left out of XML and following the same rules as
    ''' IsClosedAreaRX.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsForcedMemoryReceived() As Boolean
        Get
            ' Reading this can change the stored string from Nothing or "" to "Off".
            If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                myForcedMemoryReceived = CFaxDisplaySetting.COM_OFF
            End If
            ' For example, a stored "ON" returns True, but " On" with a leading space returns
            ' False because no trimming is done.
            If myForcedMemoryReceived.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myForcedMemoryReceived = CFaxDisplaySetting.COM_ON
            Else
                myForcedMemoryReceived = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsRejectCalls]"
    ''' <summary>
    ''' Boolean view of RejectCalls, excluded from XML so that the string alone is serialized.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsRejectCalls() As Boolean
        Get
            ' An empty value is treated as off and written back as "Off".
            If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                myRejectCalls = CFaxDisplaySetting.COM_OFF
            End If
            If myRejectCalls.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            ' True stores "On" and False stores "Off", and this setter writes nothing else.
            If value Then
                myRejectCalls = CFaxDisplaySetting.COM_ON
            Else
                myRejectCalls = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsReTransmission]"
    ''' <summary>
    ''' Boolean view of ReTransmission, with the same normalise-then-compare getter.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsReTransmission() As Boolean
        Get
            If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                myReTransmission = CFaxDisplaySetting.COM_OFF
            End If
            ' Uppercasing both sides makes "on" match the "On" constant.
            If myReTransmission.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myReTransmission = CFaxDisplaySetting.COM_ON
            Else
                myReTransmission = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsRelay]"
    ''' <summary>
    ''' Boolean view of Relay. Its region sits after ReTransmission, although Relay comes earlier
    ''' among the fields and in Copy and Equals.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsRelay() As Boolean
        Get
            ' Same write-back of "Off" for Nothing or empty input.
            If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                myRelay = CFaxDisplaySetting.COM_OFF
            End If
            If myRelay.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myRelay = CFaxDisplaySetting.COM_ON
            Else
                myRelay = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsDialIn]"
    ''' <summary>
    ''' Boolean view of DialIn, excluded from XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDialIn() As Boolean
        Get
            If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                myDialIn = CFaxDisplaySetting.COM_OFF
            End If
            ' Any value other than a case variant of "On" reads as False.
            If myDialIn.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myDialIn = CFaxDisplaySetting.COM_ON
            Else
                myDialIn = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsRemoteRX]"
    ''' <summary>
    ''' Boolean view of RemoteRX, excluded from XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsRemoteRX() As Boolean
        Get
            If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                myRemoteRX = CFaxDisplaySetting.COM_OFF
            End If
            ' A stored "oN" returns True because both sides are uppercased to "ON".
            If myRemoteRX.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myRemoteRX = CFaxDisplaySetting.COM_ON
            Else
                myRemoteRX = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
#Region "Property[IsNumberDisplay]"
    ''' <summary>
    ''' Boolean view of NumberDisplay, excluded from XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsNumberDisplay() As Boolean
        Get
            ' Normalising here keeps the following ToUpper call from failing on Nothing.
            If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                myNumberDisplay = CFaxDisplaySetting.COM_OFF
            End If
            If myNumberDisplay.ToUpper.Equals(CFaxDisplaySetting.COM_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            ' After setting True, Equals against an instance holding "on" returns False, because
            ' this writes "On" exactly.
            If value Then
                myNumberDisplay = CFaxDisplaySetting.COM_ON
            Else
                myNumberDisplay = CFaxDisplaySetting.COM_OFF
            End If
        End Set
    End Property
#End Region
End Class
End Namespace
