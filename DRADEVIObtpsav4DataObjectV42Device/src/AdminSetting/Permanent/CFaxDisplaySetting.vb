' Holds eight fax display and receive options, each stored as the text "On" or "Off" and
' defaulting to "Off". XML serialization writes the string properties. Each matching Is* Boolean
' property is marked XmlIgnore and reads or writes the same backing field, so both views show one
' value. Copy and Equals work only on the strings; the Boolean views have no storage of their own,
' so they need no copying.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' These are the only two values the Boolean setters ever write; the getters compare
        ''' against COM_ON ignoring case.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        ''' <summary>
        ''' Each backing field starts as COM_OFF, so a new object reads as all options off through
        ''' both the string view and the Boolean view.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF
        ''' <summary> クローズエリア受信 </summary>
        Public Property ClosedAreaRX() As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                ' There is no validation: any text, including Nothing or "Yes", is stored as given
                ' and is only interpreted when the Is* getter reads it.
                myClosedAreaRX = Value
            End Set
        End Property

        Private myForcedMemoryReceived As String = COM_OFF
        ''' <summary> メモリー受信を強制する </summary>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                myForcedMemoryReceived = Value
            End Set
        End Property

        Private myRejectCalls As String = COM_OFF
        ''' <summary> 着信拒否 </summary>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal Value As String)
                myRejectCalls = Value
            End Set
        End Property

        Private myRelay As String = COM_OFF
        ''' <summary> 中継配信 </summary>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        Private myReTransmission As String = COM_OFF
        ''' <summary> 再送実行 </summary>
        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal value As String)
                myReTransmission = value
            End Set
        End Property

        Private myDialIn As String = COM_OFF
        ''' <summary> ダイアルイン </summary>
        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As String)
                myDialIn = Value
            End Set
        End Property

        Private myRemoteRX As String = COM_OFF
        ''' <summary> リモート受信 </summary>
        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal Value As String)
                myRemoteRX = Value
            End Set
        End Property

        Private myNumberDisplay As String = COM_OFF
        ''' <summary> 番号表示 </summary>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal Value As String)
                myNumberDisplay = Value
            End Set
        End Property

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CFaxDisplaySetting

            ' The string values are assigned directly; because strings are immutable, sharing them
            ' between the two objects is harmless.
            Dim objInfo As New CFaxDisplaySetting
            With objInfo
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            ' objInfo must not be Nothing, and none of this object's eight strings may be Nothing.
            ' The comparison is ordinal and case-sensitive, so a field holding "on" differs here
            ' from one holding "On", even though the Boolean views report True for both.
            With objInfo
                If Not Me.ClosedAreaRX.Equals(.ClosedAreaRX) Then Return False
                If Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then Return False
                If Not Me.RejectCalls.Equals(.RejectCalls) Then Return False
                If Not Me.Relay.Equals(.Relay) Then Return False
                If Not Me.ReTransmission.Equals(.ReTransmission) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteRX.Equals(.RemoteRX) Then Return False
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then Return False
            End With

            Return True
        End Function

#End Region
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of serialized XML, so the setting is written only once,
        ''' as the ClosedAreaRX string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' This getter has a side effect: a Nothing or empty field is rewritten to COM_OFF,
                ' so after this read ClosedAreaRX returns "Off" and Equals sees the changed value.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF
                ' Both sides are upper-cased before comparing, so "on", "On" and "ON" all give
                ' True. Any other text, such as "Off" or "Yes", gives False and stays in the field
                ' unchanged.
                If (myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes the canonical "On" or "Off", replacing whatever
                ' spelling the field held before.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same normalising pattern over the forced memory receive field; merely
        ''' reading it turns a Nothing field into "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF
                If (myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' Reads and writes myRejectCalls; for example, a field holding "ON" returns True, and
        ''' setting False stores "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF
                If (myRejectCalls.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' The Nothing test must come before ToUpper, which would throw on a Nothing field. OrElse
        ''' also keeps Length from being read when the field is Nothing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF
                If (myReTransmission.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' Boolean view of myRelay; setting it to True and then reading Relay gives "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF
                If (myRelay.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' Boolean view of myDialIn, which is serialized only through the DialIn string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF
                If (myDialIn.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' Boolean view of myRemoteRX; the text is not trimmed, so a field holding " On" with a
        ''' leading space reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF
                If (myRemoteRX.ToUpper.Equals(COM_ON.ToUpper)) Then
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

        ''' <summary>
        ''' Boolean view of myNumberDisplay, following the same normalise-then-compare steps as the
        ''' other seven.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF
                If (myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper)) Then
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
