' Holds eight fax on/off switches as strings, each paired with a Boolean Is-property that
' XmlSerializer skips, so only the string form is stored. The string properties accept any text.
' The Boolean getters turn Nothing or empty into Off and treat On in any letter case as True, and
' the Boolean setters write the canonical On or Off. Copy transfers all eight strings to a new
' instance, and Equals compares them in order, returning False at the first difference. A new
' switch needs a field, both properties and a line in Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CFaxDisplaySetting

#Region " フィールド "
        ''' <summary>
        ''' Every switch starts as Off through its initializer; COM_OFF is declared further down,
        ''' which VB permits for class-level constants.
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
        ''' These constants are private, so code outside the class sets a switch through its
        ''' Is-property or by passing the literal text.
        ''' </summary>
        Private Const COM_ON = "On"
        Private Const COM_OFF = "Off"
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Raw string access with no check on the value, so any text can be stored and later read
        ''' back through the matching Is-property.
        ''' </summary>
        Public Property ClosedAreaRX() As String
            Get
                Return Me.myClosedAreaRX
            End Get
            Set(ByVal Value As String)
                Me.myClosedAreaRX = Value
            End Set
        End Property

        Public Property ForcedMemoryReceived() As String
            Get
                Return Me.myForcedMemoryReceived
            End Get
            Set(ByVal Value As String)
                Me.myForcedMemoryReceived = Value
            End Set
        End Property

        Public Property RejectCalls() As String
            Get
                Return Me.myRejectCalls
            End Get
            Set(ByVal Value As String)
                Me.myRejectCalls = Value
            End Set
        End Property

        Public Property Relay() As String
            Get
                Return Me.myRelay
            End Get
            Set(ByVal Value As String)
                Me.myRelay = Value
            End Set
        End Property

        Public Property ReTransmission() As String
            Get
                Return Me.myReTransmission
            End Get
            Set(ByVal Value As String)
                Me.myReTransmission = Value
            End Set
        End Property

        Public Property DialIn() As String
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal Value As String)
                Me.myDialIn = Value
            End Set
        End Property

        Public Property RemoteRX() As String
            Get
                Return Me.myRemoteRX
            End Get
            Set(ByVal Value As String)
                Me.myRemoteRX = Value
            End Set
        End Property

        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2014/xx/xx
        '更新：
        Public Sub New()
            ' Nothing to initialize here, because all defaults come from the field initializers.
            MyBase.New()

        End Sub
#End Region

#Region " コピー "
        '機能：コピーする
        '引数：なし
        '戻値：コピー結果
        Public Function Copy() As CFaxDisplaySetting
            ' All members are immutable strings, so assigning them directly gives an independent
            ' copy.
            Dim tmp As New CFaxDisplaySetting

            With tmp
                .ClosedAreaRX = Me.ClosedAreaRX
                .ForcedMemoryReceived = Me.ForcedMemoryReceived
                .RejectCalls = Me.RejectCalls
                .Relay = Me.Relay
                .ReTransmission = Me.ReTransmission
                .DialIn = Me.DialIn
                .RemoteRX = Me.RemoteRX
                .NumberDisplay = Me.NumberDisplay
            End With

            ' Setting the function name returns tmp; clearing the local afterwards does not affect
            ' the returned object.
            Copy = tmp
            tmp = Nothing

        End Function
#End Region

#Region " 同じ内容かを返す "
        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean

            ' objInfo must not be Nothing. This comparison is ordinal and case-sensitive, unlike
            ' the Is-properties, so on and On read as the same Boolean yet compare as different
            ' here.
            With objInfo
                ' A field set to Nothing through its string property makes this call throw
                ' NullReferenceException on this side; reading the matching Is-property first
                ' turns it into Off.
                If Me.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then Return False
                If Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then Return False
                If Me.RejectCalls.Equals(.RejectCalls) = False Then Return False
                If Me.Relay.Equals(.Relay) = False Then Return False
                If Me.ReTransmission.Equals(.ReTransmission) = False Then Return False
                If Me.DialIn.Equals(.DialIn) = False Then Return False
                If Me.RemoteRX.Equals(.RemoteRX) = False Then Return False
                If Me.NumberDisplay.Equals(.NumberDisplay) = False Then Return False

            End With

            ' Reached only when all eight switches matched.
            Equals = True

        End Function


#End Region
#Region " プロパティ拡張（外部向け） "
        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing a second copy of ClosedAreaRX, so the string
        ''' property remains the stored form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' The getter has a side effect: Nothing or a zero-length string is replaced by Off
                ' in the field, which can change the result of a later Equals.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then myClosedAreaRX = COM_OFF
                ' Both sides are upper-cased before an ordinal comparison, so On, ON and on give
                ' True, and any other text, such as Yes, gives False.
                If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter overwrites whatever text was stored with the canonical On or Off.
                If value = True Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of ForcedMemoryReceived, with the same normalizing getter and canonical
        ''' setter as IsClosedAreaRX.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then myForcedMemoryReceived = COM_OFF
                If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of RejectCalls; reading it turns Nothing or empty into Off in the field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then myRejectCalls = COM_OFF
                If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of ReTransmission; the comparison is upper-cased, so ON reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then myReTransmission = COM_OFF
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
        ''' Boolean view of Relay; writing False stores Off even when the field held other text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then myRelay = COM_OFF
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
        ''' Boolean view of DialIn; Nothing, empty, or any text other than On in some letter case
        ''' reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then myDialIn = COM_OFF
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
        ''' Boolean view of RemoteRX, following the same rules as the other switches.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then myRemoteRX = COM_OFF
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
        ''' Boolean view of NumberDisplay, the last switch; like the rest it is excluded from XML,
        ''' so only the string NumberDisplay is persisted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then myNumberDisplay = COM_OFF
                If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myNumberDisplay = COM_ON
                Else
                    myNumberDisplay = COM_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
