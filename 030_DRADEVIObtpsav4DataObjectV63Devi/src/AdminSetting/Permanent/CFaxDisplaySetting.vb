' Stores eight fax-screen button switches, each as the string "On" or "Off", and mirrors every one
' with a Boolean Is... property that XML serialization skips, so only the strings are written.
' Each string property and its Boolean view share one backing field, so setting either one changes
' the other. The constructor turns all eight off, Copy copies the eight strings into a fresh
' instance, and Equals compares them one by one, returning False at the first difference. Equals
' compares the raw strings exactly, while the Boolean getters ignore case, so "on" and "On" both
' read as True yet are not equal.
Namespace AdminSetting.Permanent
''' Fax表示設定情報

''' Fax表示設定のボタンの表示/非表示の情報を保持する
Public Class CFaxDisplaySetting

#Region "Member"
    ''' <summary>
    ''' These are private, unlike the public constants in CCustomPaper, so a caller that sets a
    ''' string property directly must write the literal "On" or "Off" itself.
    ''' </summary>
    Private Const COM_ON As String = "On"
    Private Const COM_OFF As String = "Off"
#End Region

#Region "Property(Native)"
    ''' <summary>
    ''' Each backing field in this region is read by its public property and also rewritten by the
    ''' matching Boolean getter below.
    ''' </summary>
    Private myClosedAreaRX As String
    Public Property ClosedAreaRX() As String
        Get
            Return myClosedAreaRX
        End Get
        Set(ByVal value As String)
            myClosedAreaRX = value
        End Set
    End Property

    Private myForcedMemoryReceived As String
    Public Property ForcedMemoryReceived() As String
        Get
            Return myForcedMemoryReceived
        End Get
        Set(ByVal value As String)
            myForcedMemoryReceived = value
        End Set
    End Property

    Private myRejectCalls As String
    Public Property RejectCalls() As String
        Get
            Return myRejectCalls
        End Get
        Set(ByVal value As String)
            myRejectCalls = value
        End Set
    End Property

    Private myRelay As String
    Public Property Relay() As String
        Get
            Return myRelay
        End Get
        Set(ByVal value As String)
            myRelay = value
        End Set
    End Property

    Private myReTransmission As String
    Public Property ReTransmission() As String
        Get
            Return myReTransmission
        End Get
        Set(ByVal value As String)
            myReTransmission = value
        End Set
    End Property

    Private myDialIn As String
    Public Property DialIn() As String
        Get
            Return myDialIn
        End Get
        Set(ByVal value As String)
            myDialIn = value
        End Set
    End Property

    Private myRemoteRX As String
    Public Property RemoteRX() As String
        Get
            Return myRemoteRX
        End Get
        Set(ByVal value As String)
            myRemoteRX = value
        End Set
    End Property

    Private myNumberDisplay As String
    Public Property NumberDisplay() As String
        Get
            Return myNumberDisplay
        End Get
        Set(ByVal value As String)
            myNumberDisplay = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' コンストラクタ.
    Public Sub New()
        ' Every switch begins off, which also gives Equals a non-Nothing string to call on for a
        ' new instance.
        ClosedAreaRX = COM_OFF
        ForcedMemoryReceived = COM_OFF
        RejectCalls = COM_OFF
        Relay = COM_OFF
        ReTransmission = COM_OFF
        DialIn = COM_OFF
        RemoteRX = COM_OFF
        NumberDisplay = COM_OFF
    End Sub

    ''' オブジェクト複製
    Public Function Copy() As CFaxDisplaySetting

        ' Strings are immutable, so copying the references gives the copy values that cannot
        ' change with the original. The copy's own constructor defaults are all overwritten.
        Dim objNew As CFaxDisplaySetting = New CFaxDisplaySetting
        With objNew
            .ClosedAreaRX = ClosedAreaRX
            .ForcedMemoryReceived = ForcedMemoryReceived
            .RejectCalls = RejectCalls
            .Relay = Relay
            .ReTransmission = ReTransmission
            .DialIn = DialIn
            .RemoteRX = RemoteRX
            .NumberDisplay = NumberDisplay
        End With
        Return objNew

    End Function

    ''' 等価比較
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        ' Needs a non-Nothing argument. Each comparison is ordinal and case-sensitive. A Nothing
        ' string on this side throws, while a Nothing on the other side only yields False. The
        ' order of checks affects only which field ends the scan, not the result.
        With objInfo
            'デバイス設定

            If Not ClosedAreaRX.Equals(.ClosedAreaRX) Then
                Return False
            End If

            If Not ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then
                Return False
            End If

            If Not RejectCalls.Equals(.RejectCalls) Then
                Return False
            End If

            If Not Relay.Equals(.Relay) Then
                Return False
            End If

            If Not ReTransmission.Equals(.ReTransmission) Then
                Return False
            End If

            If Not DialIn.Equals(.DialIn) Then
                Return False
            End If

            If Not RemoteRX.Equals(.RemoteRX) Then
                Return False
            End If

            If Not NumberDisplay.Equals(.NumberDisplay) Then
                Return False
            End If

        End With
        Return True

    End Function

#End Region

#Region "XmlIgnore"
    ''' <summary>
    ''' Boolean view of ClosedAreaRX. It is excluded from XML so that the switch is serialized only
    ''' once, as its string.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsClosedAreaRX() As Boolean
        Get
            ' Nothing or empty is rewritten into the field as "Off", so reading this property
            ' changes what ClosedAreaRX returns afterwards.
            If (myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0) Then
                myClosedAreaRX = COM_OFF
            End If
            ' Both sides are upper-cased, so "on", "On" and "ON" all read as True, and any other
            ' text, such as "Yes", reads as False.
            If myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes the canonical constants, so a string set through this setter always matches
            ' exactly in Equals.
            If (value) Then
                myClosedAreaRX = COM_ON
            Else
                myClosedAreaRX = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the same pattern to ForcedMemoryReceived: the getter turns Nothing or empty into
    ''' "Off" and compares without case, and the setter stores "On" or "Off".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsForcedMemoryReceived() As Boolean
        Get
            If (myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0) Then
                myForcedMemoryReceived = COM_OFF
            End If
            If myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myForcedMemoryReceived = COM_ON
            Else
                myForcedMemoryReceived = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of RejectCalls. A stored "oN" reads as True here but still differs from "On" in
    ''' Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRejectCalls() As Boolean
        Get
            If (myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0) Then
                myRejectCalls = COM_OFF
            End If
            If myRejectCalls.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myRejectCalls = COM_ON
            Else
                myRejectCalls = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of ReTransmission, using the same steps. After the first read, a ReTransmission
    ''' that was previously empty reports "Off".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsReTransmission() As Boolean
        Get
            If (myReTransmission Is Nothing OrElse myReTransmission.Length = 0) Then
                myReTransmission = COM_OFF
            End If
            If myReTransmission.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myReTransmission = COM_ON
            Else
                myReTransmission = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of Relay. Setting True replaces whatever text Relay held with exactly "On".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRelay() As Boolean
        Get
            If (myRelay Is Nothing OrElse myRelay.Length = 0) Then
                myRelay = COM_OFF
            End If
            If myRelay.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myRelay = COM_ON
            Else
                myRelay = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of DialIn. Setting False stores "Off" even if DialIn held some other string,
    ''' such as "Disabled".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDialIn() As Boolean
        Get
            If (myDialIn Is Nothing OrElse myDialIn.Length = 0) Then
                myDialIn = COM_OFF
            End If
            If myDialIn.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myDialIn = COM_ON
            Else
                myDialIn = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of RemoteRX. Its getter reports the field as normalized, so RemoteRX and
    ''' IsRemoteRX agree after either one is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsRemoteRX() As Boolean
        Get
            If (myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0) Then
                myRemoteRX = COM_OFF
            End If
            If myRemoteRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myRemoteRX = COM_ON
            Else
                myRemoteRX = COM_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of NumberDisplay, following the same normalize-then-compare steps as the seven
    ''' properties above.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsNumberDisplay() As Boolean
        Get
            If (myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0) Then
                myNumberDisplay = COM_OFF
            End If
            If myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper()) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                myNumberDisplay = COM_ON
            Else
                myNumberDisplay = COM_OFF
            End If
        End Set
    End Property

#End Region


End Class
End Namespace
