' Models eight fax switches, each stored as raw text with a matching Boolean Is... property that
' XmlSerializer ignores. The Boolean getters treat null or empty text as "Off", save that back
' into the field, and test for "On" without regard to case. The setters store only "On" or "Off".
' Copy carries all eight strings across. Equals tests the raw strings one after another with
' exact, case-sensitive matching and returns False at the first mismatch. As a result, "on" on one
' side and "On" on the other both read True yet are unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting
#Region "メンバー"
        ''' <summary>
        ''' The fields accept any text, since the string properties pass values straight through.
        ''' Only the Boolean setters restrict them to the two constants.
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
        ''' These constants are private, so code outside the class that fills the string properties
        ''' must use the same spelling itself.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"
#End Region

#Region "プロパティ"

        Public Property ClosedAreaRX() As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal value As String)
                myClosedAreaRX = value
            End Set
        End Property

        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                myForcedMemoryReceived = value
            End Set
        End Property

        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal value As String)
                myRejectCalls = value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal value As String)
                myReTransmission = value
            End Set
        End Property

        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal value As String)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal value As String)
                myRemoteRX = value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' All eight switches default to "Off", so every Is... property reads False on a new
        ''' instance and Equals has non-null text to compare.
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
#End Region

#Region "メソッド"

        Public Function Copy() As CFaxDisplaySetting
            ' Sharing the string references is enough for an independent copy, because .NET
            ' strings cannot be changed in place.
            Dim ret As New CFaxDisplaySetting

            With ret
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With

            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            Dim target As CFaxDisplaySetting = objInfo

            ' Each line compares text exactly, so "oN" and "On" count as different here although
            ' both read True through IsClosedAreaRX. The field on this side must be non-null, and
            ' objInfo must not be Nothing.
            If Not Me.ClosedAreaRX.Equals(target.ClosedAreaRX) Then Return False
            If Not Me.ForcedMemoryReceived.Equals(target.ForcedMemoryReceived) Then Return False
            If Not Me.RejectCalls.Equals(target.RejectCalls) Then Return False
            If Not Me.Relay.Equals(target.Relay) Then Return False
            If Not Me.ReTransmission.Equals(target.ReTransmission) Then Return False
            If Not Me.DialIn.Equals(target.DialIn) Then Return False
            If Not Me.RemoteRX.Equals(target.RemoteRX) Then Return False
            If Not Me.NumberDisplay.Equals(target.NumberDisplay) Then Return False

            Return True
        End Function
#End Region

#Region "補助プロパティ"
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' An unset value is treated as off and saved as "Off" in the field. Merely reading
                ' this property can therefore alter later serialization and Equals results.
                If (Me.myClosedAreaRX Is Nothing) OrElse (Me.myClosedAreaRX.Length = 0) Then
                    Me.myClosedAreaRX = COM_OFF
                End If

                ' Upper-casing both sides makes the test case-insensitive. "on" gives True, while
                ' text such as "1" or "Yes" gives False and stays as it was.
                If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the exact constant, replacing any other casing left by deserialization.
                If Value Then
                    Me.myClosedAreaRX = COM_ON
                Else
                    Me.myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Mirrors IsClosedAreaRX for the forced memory switch: repair empty text to "Off",
                ' then compare ignoring case.
                If (Me.myForcedMemoryReceived Is Nothing) OrElse (Me.myForcedMemoryReceived.Length = 0) Then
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

        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Missing RejectCalls text becomes "Off" in the field before the test.
                If (Me.myRejectCalls Is Nothing) OrElse (Me.myRejectCalls.Length = 0) Then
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


        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' A stored "ON" reads True here yet keeps its casing until the setter below writes
                ' "On".
                If (Me.myReTransmission Is Nothing) OrElse (Me.myReTransmission.Length = 0) Then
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


        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' After this repair, the Relay string property returns "Off" instead of Nothing or
                ' an empty string.
                If (Me.myRelay Is Nothing) OrElse (Me.myRelay.Length = 0) Then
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

        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' DialIn follows the same rule: the getter fills in "Off", and the test ignores
                ' case.
                If (Me.myDialIn Is Nothing) OrElse (Me.myDialIn.Length = 0) Then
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


        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' RemoteRX text that is null or empty is saved back as "Off" on first read.
                If (Me.myRemoteRX Is Nothing) OrElse (Me.myRemoteRX.Length = 0) Then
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


        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' Same normalization for NumberDisplay before the case-insensitive comparison.
                If (Me.myNumberDisplay Is Nothing) OrElse (Me.myNumberDisplay.Length = 0) Then
                    Me.myNumberDisplay = COM_OFF
                End If

                If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter never produces empty text. The repair above therefore only applies to
                ' values set through NumberDisplay or loaded from XML.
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
