' Holds eight fax display and receive flags. Each is stored as an "On"/"Off" string in a private
' field and exposed both as a string property and as an XML-ignored Boolean Is... property. The
' constructor sets every flag to "Off", Copy copies the eight strings through their properties,
' and Equals compares them in order with case-sensitive string comparison. The Boolean getters
' turn a Nothing or empty flag into "Off" and match "On" ignoring case. As a result, the string
' and Boolean views do not treat every value alike, and reading a Boolean property can change what
' Equals sees.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' Raw flag values. They may hold any string, including Nothing if a caller or deserializer
        ''' assigns it; only the Boolean getters normalize them.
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
        ''' These constants are private, so outside code sets the flags either by writing the
        ''' strings itself or through the Boolean properties, which write exactly these two values.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        ' ======================================================================================
        ' プロパティ定義
        ' ======================================================================================

        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal value As String)
                ' The value is stored as given, with no check. "ON", "on" and "On" all read as
                ' True through IsClosedAreaRX, and anything else reads as False.
                Me.myClosedAreaRX = value
            End Set
        End Property

        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                Me.myForcedMemoryReceived = value
            End Set
        End Property

        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal value As String)
                Me.myRejectCalls = value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal value As String)
                Me.myRelay = value
            End Set
        End Property

        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal value As String)
                Me.myReTransmission = value
            End Set
        End Property

        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal value As String)
                Me.myDialIn = value
            End Set
        End Property

        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal value As String)
                Me.myRemoteRX = value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal value As String)
                Me.myNumberDisplay = value
            End Set
        End Property

        ' ======================================================================================
        '　コンストラクタ
        ' ======================================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are set here rather than by initializers, and all eight start as "Off", so
            ' a new instance reads False on every Boolean property.
            Me.myClosedAreaRX = COM_OFF
            Me.myForcedMemoryReceived = COM_OFF
            Me.myRejectCalls = COM_OFF
            Me.myRelay = COM_OFF
            Me.myReTransmission = COM_OFF
            Me.myDialIn = COM_OFF
            Me.myRemoteRX = COM_OFF
            Me.myNumberDisplay = COM_OFF
        End Sub

        ' ======================================================================================
        '　メソッド
        ' ======================================================================================

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            ' オブジェクト作成
            Dim cls As New CFaxDisplaySetting

            ' コピー
            cls.ClosedAreaRX = Me.ClosedAreaRX
            ' Copy goes through the public properties. Because those properties store and return
            ' the field unchanged, the clone holds the same eight strings.
            cls.ForcedMemoryReceived = Me.ForcedMemoryReceived
            cls.RejectCalls = Me.RejectCalls
            cls.Relay = Me.Relay
            cls.ReTransmission = Me.ReTransmission
            cls.DialIn = Me.DialIn
            cls.RemoteRX = Me.RemoteRX
            cls.NumberDisplay = Me.NumberDisplay

            Return cls
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同じか：True／異なる：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            Dim ret As Boolean
            Dim _obj As CFaxDisplaySetting
            _obj = objInfo

            ' objInfo and all eight strings on both sides must be non-Nothing. The comparison is
            ' ordinal and case-sensitive, unlike the Boolean getters: "on" and "On" both read as
            ' True yet make Equals return False. Likewise "" differs from "Off" until
            ' IsClosedAreaRX is read on the "" side, which rewrites it to "Off".
            If (Me.ClosedAreaRX.Equals(_obj.ClosedAreaRX) = False) Then
                ret = False
            ElseIf (Me.ForcedMemoryReceived.Equals(_obj.ForcedMemoryReceived) = False) Then
                ret = False
            ElseIf (Me.RejectCalls.Equals(_obj.RejectCalls) = False) Then
                ret = False
            ElseIf (Me.Relay.Equals(_obj.Relay) = False) Then
                ret = False
            ElseIf (Me.ReTransmission.Equals(_obj.ReTransmission) = False) Then
                ret = False
            ElseIf (Me.DialIn.Equals(_obj.DialIn) = False) Then
                ret = False
            ElseIf (Me.RemoteRX.Equals(_obj.RemoteRX) = False) Then
                ret = False
            ElseIf (Me.NumberDisplay.Equals(_obj.NumberDisplay) = False) Then
                ret = False
            Else
                _obj = Nothing
                ret = True
            End If

            Return ret
        End Function

        ''' <summary>
        ''' 閉域受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Enabled or Disabled</remarks>
        <XmlIgnore()>
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' A Nothing or empty value is replaced with "Off" in the field itself, so the
                ' getter both reports False and persists the default.
                If (Me.myClosedAreaRX Is Nothing) OrElse (Me.myClosedAreaRX.Length = 0) Then
                    Me.myClosedAreaRX = COM_OFF
                End If
                ' Both sides are upper-cased before comparing, so any casing of "On" counts as
                ' True. ToUpper follows the current culture.
                If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Exactly one of these two statements runs, leaving the field exactly "On" or
                ' "Off" whatever casing it held before.
                If value Then Me.myClosedAreaRX = COM_ON
                If value = False Then Me.myClosedAreaRX = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' 強制メモリ受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same normalization as IsClosedAreaRX: a Nothing or empty forced-memory-receive
                ' flag becomes "Off" in the stored field.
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
                If value Then Me.myForcedMemoryReceived = COM_ON
                If value = False Then Me.myForcedMemoryReceived = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' 受信拒否者リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsRejectCalls() As Boolean
            Get
                ' Same rule for the reject-calls flag: an empty or Nothing value is stored back as
                ' "Off", and then "On" in any casing reads as True.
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
                If value Then Me.myRejectCalls = COM_ON
                If value = False Then Me.myRejectCalls = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' エラー時再送
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsReTransmission() As Boolean
            Get
                ' The retransmission flag follows the same pattern, so reading it can turn "" into
                ' "Off" and change a later Equals result.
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
                If value Then Me.myReTransmission = COM_ON
                If value = False Then Me.myReTransmission = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' 同報送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsRelay() As Boolean
            Get
                ' The Boolean properties appear in a different order from the string properties,
                ' but each one reads and writes only its own field; this one touches only the
                ' relay flag.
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
                If value Then Me.myRelay = COM_ON
                If value = False Then Me.myRelay = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' Dial In
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsDialIn() As Boolean
            Get
                ' Same normalization for the dial-in flag: Nothing or empty becomes "Off" before
                ' the case-insensitive test.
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
                If value Then Me.myDialIn = COM_ON
                If value = False Then Me.myDialIn = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' リモート受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsRemoteRX() As Boolean
            Get
                ' The remote-receive flag is handled identically: the default is written back on
                ' empty, and the match ignores case.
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
                If value Then Me.myRemoteRX = COM_ON
                If value = False Then Me.myRemoteRX = COM_OFF
            End Set
        End Property
        ' Enabled or Disabled
        ''' <summary>
        ''' 番号表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsNumberDisplay() As Boolean
            Get
                ' The number-display flag follows the same rule; after this getter runs, the field
                ' is never Nothing or empty.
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
                ' Writing True or False normalizes the number-display flag to exactly "On" or
                ' "Off"; setting False makes it equal to a new instance's value in Equals.
                If value Then Me.myNumberDisplay = COM_ON
                If value = False Then Me.myNumberDisplay = COM_OFF
            End Set
        End Property

    End Class
End Namespace
