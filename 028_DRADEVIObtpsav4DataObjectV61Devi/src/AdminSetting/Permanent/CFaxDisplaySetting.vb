' Stores eight fax on/off options as text, each starting as "Off". Every option has a String
' property for the raw text and a Boolean Is-property that converts between that text and True or
' False. The Boolean views are marked XmlIgnore, so under XmlSerializer only the String properties
' carry the values. Both views read and write one backing field per option, so they cannot drift
' apart. Copy transfers the eight strings to a new instance, and Equals compares them one by one.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting
        ''' <summary>
        ''' These two constants are the only values the Boolean setters ever write. The String
        ''' setters accept any text without checking it.
        ''' </summary>
        Private Const COM_ON As String = "On"
        Private Const COM_OFF As String = "Off"

        ''' <summary>
        ''' Every option starts as COM_OFF, so a new instance reads False from every Is-property.
        ''' </summary>
        Private myClosedAreaRX As String = COM_OFF

        Private myForcedMemoryReceived As String = COM_OFF

        Private myRejectCalls As String = COM_OFF

        Private myRelay As String = COM_OFF

        Private myReTransmission As String = COM_OFF

        Private myDialIn As String = COM_OFF

        Private myRemoteRX As String = COM_OFF

        Private myNumberDisplay As String = COM_OFF

        ''' <summary>
        ''' 電話通信中Fax受信を設定・取得します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property ClosedAreaRX() As String
            Get
                ' Returns the raw stored text, which may be Nothing or lowercase if it was set
                ' that way. IsClosedAreaRX normalizes it; this getter does not.
                Return Me.myClosedAreaRX
            End Get

            Set(ByVal value As String)
                ' Any string, including Nothing or lowercase text, is stored as given. Only the
                ' Boolean getter turns Nothing or empty into COM_OFF.
                Me.myClosedAreaRX = value
            End Set
        End Property

        ''' <summary>
        ''' 強制メモリ受信を設定・取得します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get

            Set(ByVal value As String)
                Me.myForcedMemoryReceived = value
            End Set
        End Property

        ''' <summary>
        ''' 受信拒否を設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get

            Set(ByVal value As String)
                Me.myRejectCalls = value
            End Set
        End Property

        ''' <summary>
        ''' 中継放送を設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get

            Set(ByVal value As String)
                Me.myRelay = value
            End Set
        End Property

        ''' <summary>
        ''' 再送信動作を設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get

            Set(ByVal value As String)
                Me.myReTransmission = value
            End Set
        End Property

        ''' <summary>
        ''' オフフック状態でのダイヤルインを設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get

            Set(ByVal value As String)
                Me.myDialIn = value
            End Set
        End Property

        ''' <summary>
        ''' リモート受信を設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get

            Set(ByVal value As String)
                Me.myRemoteRX = value
            End Set
        End Property

        ''' <summary>
        ''' 番号通知を設定します。
        ''' </summary>
        ''' <value>ON=CON/OFF=COFF</value>
        ''' <returns>ON=CON/OFF=COFF</returns>
        ''' <remarks></remarks>
        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get

            Set(ByVal value As String)
                Me.myNumberDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxDisplaySetting
            '初期化
            Dim myObject As New CFaxDisplaySetting

            '自己のコピーを作成する。
            With myObject
                ' Strings are immutable, so sharing the same string references between the copy
                ' and the source is enough to make the copy independent.
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                ' Every one of the eight options must be listed here. An option added to the class
                ' but left out of this list would come out as COM_OFF in the copy, because of its
                ' field initializer.
                .NumberDisplay = Me.NumberDisplay
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            ' objInfo must not be Nothing, and each option on this instance must be non-null,
            ' because String.Equals is called on this side's values. The comparison is ordinal and
            ' case-sensitive, so "on" and "On" differ here even though the Boolean getters treat
            ' both as True.
            Dim myObject As CFaxDisplaySetting = objInfo

            ' Options are compared in the order they are declared.
            With myObject
                '電話通信中Fax受信
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then
                    ' The first differing option ends the check, and later options are not
                    ' compared.
                    Return False
                End If
                '強制メモリ受信
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then
                    Return False
                End If
                '受信拒否
                If Me.RejectCalls.Equals(.RejectCalls) = False Then
                    Return False
                End If
                '中継放送
                If Me.Relay.Equals(.Relay) = False Then
                    Return False
                End If
                '再送信動作
                If Me.ReTransmission.Equals(.ReTransmission) = False Then
                    Return False
                End If
                'オフフック状態
                If Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                'リモート受信
                If Me.RemoteRX.Equals(.RemoteRX) = False Then
                    Return False
                End If
                '番号通知
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then
                    Return False
                End If
            End With

            ' Reached only when all eight options match exactly.
            Return True

        End Function

        ''' <summary>
        ''' 電話通信中Fax受信(Boolean)を設定・取得します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Reading this property writes COM_OFF into the field when it holds Nothing or an
                ' empty string. After such a read, the String property and Equals also see "Off".
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                    myClosedAreaRX = COM_OFF
                End If
                ' Both sides are upper-cased before comparing, so "ON", "on" and "On" all give
                ' True. Any other text, such as "Yes", gives False.
                If myClosedAreaRX.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' The setter always writes the standard spelling, so a stored "on" becomes "On"
                ' after IsClosedAreaRX is set to True.
                If value Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 強制メモリ受信(Boolean)を設定・取得します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same normalization as in IsClosedAreaRX: a Nothing or empty field becomes
                ' COM_OFF here. A read therefore changes what the ForcedMemoryReceived property
                ' returns afterward.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                    myForcedMemoryReceived = COM_OFF
                End If
                ' For example, a stored "oN" yields True, while "Off", "0" or "True" all yield
                ' False, since only a case-insensitive match to "On" counts.
                If myForcedMemoryReceived.ToUpper().Equals(COM_ON.ToUpper()) Then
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
        ''' 受信拒否(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' The String setter allows a Nothing RejectCalls value, and this getter replaces
                ' it with COM_OFF on the first read. Without this step, ToUpper would throw on
                ' Nothing.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                    myRejectCalls = COM_OFF
                End If
                If myRejectCalls.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' True writes COM_ON and False writes COM_OFF, so a round trip through this
                ' property discards any other spelling previously stored in RejectCalls.
                If value Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 再送信動作(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' Replaces an empty or missing ReTransmission value with COM_OFF in place before
                ' the comparison below.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                    myReTransmission = COM_OFF
                End If
                If myReTransmission.ToUpper().Equals(COM_ON.ToUpper()) Then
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
        ''' 中継放送(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Like the other Is-properties, this getter may change myRelay, so copying or
                ' comparing after a read can give a different result than before it. For example,
                ' two instances with an empty Relay are equal, but once IsRelay is read on only
                ' one of them, they differ.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                    myRelay = COM_OFF
                End If
                If myRelay.ToUpper().Equals(COM_ON.ToUpper()) Then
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
        ''' オフフック状態でのダイヤルイン(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' An empty or Nothing DialIn is treated as Off and stored as COM_OFF.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                    myDialIn = COM_OFF
                End If
                If myDialIn.ToUpper().Equals(COM_ON.ToUpper()) Then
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
        ''' リモート受信(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' Missing RemoteRX text is turned into COM_OFF here. This also keeps Equals from
                ' throwing on this field afterward.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                    myRemoteRX = COM_OFF
                End If
                If myRemoteRX.ToUpper().Equals(COM_ON.ToUpper()) Then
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
        ''' 番号通知(Boolean)を設定します。
        ''' </summary>
        ''' <value>true/false</value>
        ''' <returns>true/false</returns>
        ''' <remarks>XMLシリアライズ対象外</remarks>
        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' The last of the eight Boolean views. Like the others, it reads, and may rewrite,
                ' the same myNumberDisplay field that NumberDisplay exposes.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                    myNumberDisplay = COM_OFF
                End If
                If myNumberDisplay.ToUpper().Equals(COM_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Setting False writes COM_OFF rather than Nothing, which keeps the field non-null
                ' for Equals.
                If value Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
