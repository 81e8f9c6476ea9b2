' Holds eight fax display switches, each stored as the text "On" or "Off" and each starting as
' "Off". Every switch has a string property, which is what XML serialization writes. Each also has
' an Is-prefixed Boolean property, marked XmlIgnore, that reads and writes the same field. The
' Boolean getters treat a Nothing or empty field as "Off" and match "On" without regard to case,
' while the Boolean setters write only the two canonical texts. Copy moves all eight strings to a
' new instance, and Equals compares them with exact, case-sensitive string equality.
Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' CFaxDisplaySetting 情報を保持するクラス
    ''' </summary>
    Public Class CFaxDisplaySetting

#Region "Member Variable"
        ''' <summary>
        ''' All eight fields start as "Off". The string setters store whatever text they receive,
        ''' including Nothing, without checking it against the two constants.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF
        Private myForcedMemoryReceived As String = COM_OFF
        Private myRejectCalls As String = COM_OFF
        Private myRelay As String = COM_OFF
        Private myReTransmission As String = COM_OFF
        Private myDialIn As String = COM_OFF
        Private myRemoteRX As String = COM_OFF
        Private myNumberDisplay As String = COM_OFF

        ''' <summary>ON 定数</summary>
        Private Const COM_ON As String = "On"
        ''' <summary>OFF 定数</summary>
        Private Const COM_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' ClosedAreaRX 設定情報
        ''' </summary>
        Public Property ClosedAreaRX() As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                myClosedAreaRX = Value
            End Set
        End Property
        ''' <summary>
        ''' ForcedMemoryReceived 設定情報
        ''' </summary>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                myForcedMemoryReceived = Value
            End Set
        End Property
        ''' <summary>
        ''' Reject Calls 設定情報
        ''' </summary>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal Value As String)
                myRejectCalls = Value
            End Set
        End Property
        ''' <summary>
        ''' Relay 設定情報
        ''' </summary>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal Value As String)
                myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' Re-Tansmission 設定情報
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
        ''' Dial In 設定情報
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
        ''' Remote RX 設定情報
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
        ''' T.30 Number Display 設定情報
        ''' </summary>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal Value As String)
                myNumberDisplay = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' コピーを作成
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CFaxDisplaySetting
            ' Strings are immutable, so assigning them directly gives the copy values that cannot
            ' change through this instance. None of these members needs its own Copy call.
            Dim objInfo As New CFaxDisplaySetting()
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
        ''' 同値かを判断する
        ''' </summary>
        ''' <param name="objInfo">判断するオブジェクト</param>
        ''' <returns>判断結果[True:同値/False:非同値]</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            ' Checks the switches in declaration order and returns False at the first mismatch.
            ' Each field on this instance is dereferenced, so every one must be non-Nothing; the
            ' Boolean getters would replace Nothing with "Off", but Equals does not call them. The
            ' comparison is case-sensitive: "on" and "On" differ here even though both read as
            ' True through the Boolean properties.
            With objInfo
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then Return False
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then Return False
                If Me.RejectCalls.Equals(.RejectCalls) = False Then Return False
                If Me.Relay.Equals(.Relay) = False Then Return False
                If Me.ReTransmission.Equals(.ReTransmission) = False Then Return False
                If Me.DialIn.Equals(.DialIn) = False Then Return False
                If Me.RemoteRX.Equals(.RemoteRX) = False Then Return False
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' ClosedAreaRX ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Reading the Boolean writes to the field: a Nothing or empty value is replaced by
                ' "Off" before the comparison runs.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then _
                    myClosedAreaRX = COM_OFF

                ' Both sides are upper-cased, so "on", "On" and "ON" all give True, and any other
                ' text, such as "Yes", gives False.
                If myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes a canonical constant, so after setting True the string property
                ' ClosedAreaRX returns exactly "On", whatever it held before.
                If (value = True) Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' ForcedMemoryReceived ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same repair as the other switches: Nothing or empty becomes "Off" and is stored
                ' back into the field.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then _
                    myForcedMemoryReceived = COM_OFF

                ' A case-insensitive match, so a stored "ON" reads as True and "Off" or any
                ' unknown text reads as False.
                If myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes "Off", replacing any non-standard text that the string
                ' setter may have stored earlier.
                If (value = True) Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' RejectCalls ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Empty text counts as off and is saved as "Off" before the match, so later string
                ' reads return "Off" rather than an empty string.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then _
                    myRejectCalls = COM_OFF

                ' Returns True only for "On" in any letter case; every other value falls through
                ' to False.
                If myRejectCalls.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical "On" or "Off", so the exact-match Equals sees the same text
                ' for two objects that were both set through this property.
                If (value = True) Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' ReTransmission ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' Repairs a Nothing or empty field to "Off" in place, so the comparison below
                ' never runs on Nothing.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then _
                    myReTransmission = COM_OFF

                ' Upper-casing both sides makes "on" and "ON" equivalent to the constant "On".
                If myReTransmission.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Relay ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' The Relay field is repaired the same way: a missing value is stored back as
                ' "Off" on first read.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then _
                    myRelay = COM_OFF

                ' True for any casing of "On"; the stored text itself is left as it was.
                If myRelay.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing the Boolean is the way to normalize an odd casing such as "on" to the
                ' canonical "On".
                If (value = True) Then
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' DialIn ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' A getter with a side effect: a Nothing or empty DialIn field becomes "Off"
                ' permanently.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then _
                    myDialIn = COM_OFF

                ' A case-insensitive test against "On"; the field keeps its original casing.
                If myDialIn.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myDialIn = COM_ON
                Else
                    myDialIn = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' RemoteRX ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' RemoteRX follows the same rule: Nothing or empty is treated as off and stored as
                ' "Off".
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then _
                    myRemoteRX = COM_OFF

                ' "On" in any casing gives True, and everything else gives False.
                If myRemoteRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' NumberDisplay ON/OFF
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' The NumberDisplay field is repaired in place when it is Nothing or empty, so the
                ' match that follows has text to compare.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then _
                    myNumberDisplay = COM_OFF

                ' True only for "On" regardless of case, for example "on" or "ON".
                If myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, so this property and NumberDisplay stay
                ' consistent after a write.
                If (value = True) Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If

            End Set
        End Property

#End Region

    End Class


End Namespace
