' Holds eight fax display switches as On/Off strings for XML, each starting as "Off", with a
' Boolean view per switch that is excluded from XML. The string properties accept any text. The
' Boolean setters write back only "On" or "Off". The Boolean getters first turn Nothing or empty
' into "Off" and then match "On" regardless of case. Copy and Equals work on the raw strings, so
' Equals is case-sensitive while the Boolean views are not. Reading a Boolean view can therefore
' change the stored text and the result of a later Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FAXディスプレイ設定
    ''' </summary>
    ''' <remarks>FAXディスプレイ設定</remarks>
    <XmlType("FaxDisplaySetting")>
    Public Class CFaxDisplaySetting



#Region "定数"
        ''' <summary>
        ''' ONを示す定数
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COM_ON As String = "On"

        ''' <summary>
        ''' OFFを示す定数
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COM_OFF As String = "Off"
#End Region

#Region "メンバー変数"

        ''' <summary>
        '''閉域受信
        ''' </summary>
        ''' <remarks></remarks>
        Private myClosedAreaRX As String = COM_OFF

        ''' <summary>
        '''強制メモリ受信
        ''' </summary>
        ''' <remarks></remarks>
        Private myForcedMemoryReceived As String = COM_OFF

        ''' <summary>
        '''着信拒否
        ''' </summary>
        ''' <remarks></remarks>
        Private myRejectCalls As String = COM_OFF

        ''' <summary>
        '''リレー送信
        ''' </summary>
        ''' <remarks></remarks>
        Private myRelay As String = COM_OFF

        ''' <summary>
        '''再送信
        ''' </summary>
        ''' <remarks></remarks>
        Private myReTransmission As String = COM_OFF

        ''' <summary>
        '''宛先表外部検索
        ''' </summary>
        ''' <remarks></remarks>
        Private myDialIn As String = COM_OFF

        ''' <summary>
        '''リモートRX（イージーセットアップ）
        ''' </summary>
        ''' <remarks></remarks>
        Private myRemoteRX As String = COM_OFF

        ''' <summary>
        '''相手先回線ダイヤル表示
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberDisplay As String = COM_OFF
#End Region

#Region "プロパティ"
        '------------------------------------------------------
        '閉域受信
        '------------------------------------------------------
        ''' <summary>
        ''' 閉域受信
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property ClosedAreaRX() As String
            Get
                ' Returns the stored text as is; unlike IsClosedAreaRX, this getter does not turn
                ' Nothing or empty into "Off".
                Return myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                ' Accepts any text despite the On/Off remark; IsClosedAreaRX treats anything other
                ' than "on" in some casing as off.
                myClosedAreaRX = Value
            End Set
        End Property

        '------------------------------------------------------
        '強制メモリ受信
        '------------------------------------------------------
        ''' <summary>
        ''' 強制メモリ受信
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                ' Storing "ON" here keeps IsForcedMemoryReceived True, yet Equals against an
                ' object holding "On" returns False.
                myForcedMemoryReceived = Value
            End Set
        End Property

        '------------------------------------------------------
        '着信拒否
        '------------------------------------------------------
        ''' <summary>
        ''' 着信拒否
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal Value As String)
                ' Assigning Nothing is allowed here; Equals throws if this object's value is still
                ' Nothing, while reading IsRejectCalls first turns it into "Off".
                myRejectCalls = Value
            End Set
        End Property

        '------------------------------------------------------
        'リレー送信
        '------------------------------------------------------
        ''' <summary>
        ''' リレー送信
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal Value As String)
                ' Plain pass-through; the Boolean counterpart is IsRelay.
                myRelay = Value
            End Set
        End Property

        '------------------------------------------------------
        '再送信
        '------------------------------------------------------
        ''' <summary>
        ''' 再送信
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal Value As String)
                ' Whatever is stored here is what Copy and Equals see, with no normalization on
                ' the way.
                myReTransmission = Value
            End Set
        End Property

        '------------------------------------------------------
        '宛先表外部検索
        '------------------------------------------------------
        ''' <summary>
        ''' 宛先表外部検索
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As String)
                ' Text such as "Yes" is kept, and IsDialIn reads it as False without rewriting it.
                myDialIn = Value
            End Set
        End Property

        '------------------------------------------------------
        'リモートRX（イージーセットアップ）
        '------------------------------------------------------
        ''' <summary>
        '''リモートRX（イージーセットアップ）
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal Value As String)
                ' The Boolean view IsRemoteRX reads and writes this same field.
                myRemoteRX = Value
            End Set
        End Property

        '------------------------------------------------------
        '相手先回線ダイヤル表示
        '------------------------------------------------------
        ''' <summary>
        '''相手先回線ダイヤル表示
        ''' </summary>
        ''' <remarks>文字列:On/Off</remarks>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal Value As String)
                ' Last of the eight switches; Copy and Equals end with it.
                myNumberDisplay = Value
            End Set
        End Property
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            ' All eight strings are shared rather than duplicated, which is enough because .NET
            ' strings are immutable. Nothing or non-canonical text is copied verbatim, without the
            ' normalization the Boolean getters apply.
            Dim obj As New CFaxDisplaySetting
            With obj
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay

            End With
            Return obj
            obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            ' Compares the eight raw strings in declaration order with ordinal, case-sensitive
            ' Equals and stops at the first mismatch. objInfo must not be Nothing, and this
            ' object's strings must not be Nothing either, since Equals is called on them.
            With objInfo
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then Return False
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then Return False
                If Me.RejectCalls.Equals(.RejectCalls) = False Then Return False
                If Me.Relay.Equals(.Relay) = False Then Return False
                If Me.ReTransmission.Equals(.ReTransmission) = False Then Return False
                If Me.DialIn.Equals(.DialIn) = False Then Return False
                If Me.RemoteRX.Equals(.RemoteRX) = False Then Return False
                ' Example: "ON" on one side and "On" on the other returns False here, although
                ' IsNumberDisplay is True for both.
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then Return False

            End With
            ' Reached only when all eight strings matched exactly.
            Return True
        End Function
#End Region

#Region "非公開(参照専用)プロパティ"
        ''' <summary>
        ''' 閉域受信のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Side effect: a Nothing or empty field is replaced by "Off" before the test, so
                ' after this property is read, ClosedAreaRX returns "Off" and serializes that way.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF
                ' Both sides are upper-cased, so "on", "On" and "ON" all give True; any other
                ' text, such as "Yes", gives False and is left as it is.
                If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the canonical constants only, so a round trip through this setter also
                ' turns a value like "ON" into "On".
                If Value = True Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 強制メモリ受信のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same normalization as the other switches: Nothing or "" becomes "Off" in the
                ' field itself, not just in the result.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF
                ' For the letters in "On", ToUpper under the current culture gives the same result
                ' as an invariant upper-casing.
                If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing False stores "Off" rather than clearing the field, so the field is never
                ' empty after this setter runs.
                If Value = True Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 着信拒否のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsRejectCalls() As Boolean
            Get
                ' Reading this property once before Equals guarantees the field is no longer
                ' Nothing or empty.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF
                If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The two constants are private, so this setter and the field defaults are the
                ' only places in the class that write canonical text.
                If Value = True Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 再送信のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsReTransmission() As Boolean
            Get
                ' Note that this Boolean view works on the retransmission field, not on the relay
                ' field declared before it.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF
                If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' True writes "On" and False writes "Off"; no third state can be produced through
                ' this setter.
                If Value = True Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' リレー送信のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsRelay() As Boolean
            Get
                ' Normalizes the relay field in the same way before the case-insensitive test.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF
                If myRelay.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' After this setter, Equals against another object set the same way compares "On"
                ' with "On" or "Off" with "Off" and matches.
                If Value = True Then
                    myRelay = COM_ON
                Else
                    myRelay = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 宛先表外部検索のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsDialIn() As Boolean
            Get
                ' Empty or Nothing reads as off and is persisted as "Off".
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF
                If myDialIn.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Canonical write, as for the other switches.
                If Value = True Then
                    myDialIn = COM_ON
                Else
                    myDialIn = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' リモートRX（イージーセットアップ）のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsRemoteRX() As Boolean
            Get
                ' Same rule: the field is repaired to "Off" if empty, then matched against "On"
                ' regardless of case.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF
                If myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only the two constants are written here.
                If Value = True Then
                    myRemoteRX = COM_ON
                Else
                    myRemoteRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 相手先回線ダイヤル表示のON/OFF判定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsNumberDisplay() As Boolean
            Get
                ' Last Boolean view; its getter follows the same normalize-then-compare steps as
                ' the others.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF
                If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) = True Then
                    Return True
                Else
                    ' Any stored text that is neither empty nor a casing of "On", such as "Off" or
                    ' "1", ends up here.
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myNumberDisplay = COM_ON
                Else
                    ' Storing "Off" here, rather than Nothing, keeps the field usable for Equals.
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
