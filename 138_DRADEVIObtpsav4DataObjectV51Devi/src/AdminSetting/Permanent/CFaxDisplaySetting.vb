' Stores eight fax display flags as raw strings, each normally "On" or "Off", and pairs each flag
' with a Boolean view. The Boolean views carry XmlIgnore, so XmlSerializer reads and writes only
' the string properties, and the Boolean getters interpret whatever string arrived. The
' constructor sets every flag to "Off". Each Boolean getter first turns a Nothing or empty string
' into "Off" in the field itself, then matches "On" without regard to case, and each Boolean
' setter writes back one of the two exact constants. Copy and Equals work on the raw strings, not
' on the Boolean views.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Fax表示設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxDisplaySetting

        ''' <summary>
        ''' These two strings are the only values the constructor and the Boolean setters write; any
        ''' raw value other than "On" in some casing reads as False.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        '生情報：工事区間受信
        Private myClosedAreaRX As String
        '生情報：強制メモリ受信
        Private myForcedMemoryReceived As String
        '生情報：着信拒否
        Private myRejectCalls As String
        '生情報：リレー指定送信親展
        Private myRelay As String
        '生情報：再送信
        Private myReTransmission As String
        '生情報：ダイヤルイン
        Private myDialIn As String
        '生情報：リモートRX
        Private myRemoteRX As String
        '生情報：番号表示
        Private myNumberDisplay As String

        ''' <summary>
        ''' 生情報：工事区間受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ClosedAreaRX() As String
            Get
                Return myClosedAreaRX
            End Get
            Set(ByVal value As String)
                ' Any string is accepted here, including Nothing or an unexpected word; nothing
                ' checks it until the matching Boolean getter reads it.
                myClosedAreaRX = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：強制メモリ受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                myForcedMemoryReceived = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：着信拒否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal value As String)
                myRejectCalls = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：リレー指定送信親展
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：再送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal value As String)
                myReTransmission = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：ダイヤルイン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal value As String)
                myDialIn = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：リモートRX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal value As String)
                myRemoteRX = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：番号表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Every flag starts at "Off", so a new instance reads False through all eight Boolean
        ''' views and holds no Nothing strings for Equals to call into.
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

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            ' The new instance's constructor first sets all flags to "Off", and the lines below
            ' then overwrite each one with this instance's raw string, Nothing and odd casing
            ' included, with no normalising.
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
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            With objInfo
                ' String.Equals is case-sensitive, so "on" and "On" count as different here even
                ' though both read as True through the Boolean views; a Nothing flag on this side
                ' throws, while a Nothing on the other side gives False.
                If Not Me.ClosedAreaRX.Equals(.ClosedAreaRX) Then Return False
                If Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) Then Return False
                If Not Me.RejectCalls.Equals(.RejectCalls) Then Return False
                If Not Me.Relay.Equals(.Relay) Then Return False
                If Not Me.ReTransmission.Equals(.ReTransmission) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteRX.Equals(.RemoteRX) Then Return False
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then Return False
            End With
            ' Clearing the ByVal parameter changes only this local reference, not the caller's
            ' variable.
            objInfo = Nothing

            Equals = True
        End Function

        ''' <summary>
        ''' 処理情報：工事区間受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' A Nothing or empty raw value is rewritten to "Off" in the field, so just reading
                ' this property can change what ClosedAreaRX returns and what Equals compares, for
                ' example from "" to "Off".
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF
                ' Both sides are upper-cased before comparing, so "On", "ON" and "on" give True,
                ' while "Yes", "1" or " On" with a leading space give False.
                If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores the exact constant, so a raw "on" becomes "On" once
                ' this is set to True, and that can change the result of Equals against another
                ' instance.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 処理情報：強制メモリ受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' As with the other Boolean views, an unset forced-memory flag is saved back as
                ' "Off" before it is tested.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF
                If Me.myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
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
        ''' 処理情報：着信拒否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Reading this view fills a Nothing or empty reject-calls value with "Off" as a
                ' side effect.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF
                If Me.myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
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
        ''' 処理情報：再送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' The retransmission flag gets the same normalising, so after this getter runs its
                ' field is no longer Nothing or empty.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF
                If Me.myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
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
        ''' 処理情報：リレー指定送信・親展
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' The relay flag is read the same way: empty becomes "Off", then only a
                ' case-insensitive "On" yields True.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF
                If Me.myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Setting True stores "On", so the next read of Relay returns that exact
                    ' string.
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 処理情報：ダイヤルイン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' An empty dial-in flag is stored back as "Off" before the test, so Equals no
                ' longer throws on this field after this getter has run.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF
                If Me.myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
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
        ''' 処理情報：リモートrx
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' For the remote RX flag, a value such as "Off " with a trailing space is neither
                ' empty nor "On", so it reads False and stays unchanged in the field.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF
                If Me.myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes "Off" even when the raw value was some other word,
                ' replacing that word.
                If value Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 処理情報：番号表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' The number-display flag follows the same rule; a raw "on" reads True here but
                ' stays "on" in the field until this property is set.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF
                If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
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
