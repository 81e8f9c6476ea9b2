' Stores eight fax on/off options, each kept as the text "On" or "Off" in a private field. Every
' option has a string property, which carries the value through XML serialization, and a Boolean
' Is property marked XmlIgnore that reads and writes the same field. The Boolean getters turn a
' Nothing or empty field into "Off" and ignore case. Copy copies the raw strings and Equals
' compares them with case, so two objects can read the same through the Boolean views and still
' compare unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
Public Class CFaxDisplaySetting

    '------------------------------------------------------------------------------------------------
    'メソッド名     : CFaxDisplaySetting
    '機能/目的      : コンストラクタ
    '------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Every field starts as Off, so a fresh object reads False on all eight Boolean views, and
        ' Equals can call methods on each string.
        Me.myClosedAreaRX = COM_OFF
        Me.myForcedMemoryReceived = COM_OFF
        Me.myRejectCalls = COM_OFF
        Me.myRelay = COM_OFF
        Me.myReTransmission = COM_OFF
        Me.myDialIn = COM_OFF
        Me.myRemoteRX = COM_OFF
        Me.myNumberDisplay = COM_OFF
    End Sub

#Region "Const"

    ''' <summary>
    ''' These are the only two spellings the Boolean setters write; the string setters store any
    ''' text unchanged.
    ''' </summary>
    Private Const COM_ON As String = "On"
    Private Const COM_OFF As String = "Off"

#End Region

#Region "Member Variable"

    Private myClosedAreaRX As String
    Private myForcedMemoryReceived As String
    Private myRejectCalls As String
    Private myRelay As String
    Private myReTransmission As String
    Private myDialIn As String
    Private myRemoteRX As String
    Private myNumberDisplay As String

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The text is not checked: a value such as "Yes" is stored here and then reads as False
    ''' through IsClosedAreaRX.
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

    ''' <summary>
    ''' 番号表示名の設定
    ''' </summary>
    Public Property NumberDisplay() As String
        Get
            Return myNumberDisplay
        End Get
        Set(ByVal value As String)
            myNumberDisplay = value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML so each option is serialized once, as text; this property is only a view
    ''' over myClosedAreaRX.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsClosedAreaRX() As Boolean
        Get
            ' A Nothing or empty field is written back as Off, so merely reading this property can
            ' change what ClosedAreaRX returns next.
            If Me.myClosedAreaRX Is Nothing OrElse Me.myClosedAreaRX.Length = 0 Then
                Me.myClosedAreaRX = COM_OFF
            End If

            ' Case is ignored here: "on", "On" and "ON" all give True, and anything else gives
            ' False.
            If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            ' Only the canonical spellings are written, so two objects set through the Boolean
            ' views compare equal in Equals.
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
            ' Example: a field holding "" reads as False and holds "Off" afterwards, which also
            ' changes the result of Equals against an object still holding "".
            If Me.myForcedMemoryReceived Is Nothing OrElse Me.myForcedMemoryReceived.Length = 0 Then
                Me.myForcedMemoryReceived = COM_OFF
            End If

            ' The field is upper-cased and compared with ON, so "On" and "on" both match.
            If Me.myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myForcedMemoryReceived = COM_ON
            Else
                Me.myForcedMemoryReceived = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsRejectCalls() As Boolean
        Get
            ' The Nothing-or-empty rule matches the other Is getters. The write-back happens
            ' before the comparison, so ToUpper is never called on Nothing.
            If Me.myRejectCalls Is Nothing OrElse Me.myRejectCalls.Length = 0 Then
                Me.myRejectCalls = COM_OFF
            End If

            If Me.myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            ' True stores On and False stores Off; no other value can come from this setter.
            If Value Then
                Me.myRejectCalls = COM_ON
            Else
                Me.myRejectCalls = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsReTransmission() As Boolean
        Get
            If Me.myReTransmission Is Nothing OrElse Me.myReTransmission.Length = 0 Then
                Me.myReTransmission = COM_OFF
            End If

            ' Text such as "On " with a trailing space does not match, because nothing is trimmed
            ' before the comparison.
            If Me.myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myReTransmission = COM_ON
            Else
                Me.myReTransmission = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsRelay() As Boolean
        Get
            ' Relay follows the same rule: Nothing or empty becomes Off before the check.
            If Me.myRelay Is Nothing OrElse Me.myRelay.Length = 0 Then
                Me.myRelay = COM_OFF
            End If

            If Me.myRelay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myRelay = COM_ON
            Else
                Me.myRelay = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsDialIn() As Boolean
        Get
            ' Empty dial-in text is stored as Off here, so the getter never returns True for a
            ' missing value.
            If Me.myDialIn Is Nothing OrElse Me.myDialIn.Length = 0 Then
                Me.myDialIn = COM_OFF
            End If

            If Me.myDialIn.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myDialIn = COM_ON
            Else
                Me.myDialIn = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsRemoteRX() As Boolean
        Get
            ' Remote reception likewise reads False for a missing value and stores Off in its
            ' place.
            If Me.myRemoteRX Is Nothing OrElse Me.myRemoteRX.Length = 0 Then
                Me.myRemoteRX = COM_OFF
            End If

            If Me.myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myRemoteRX = COM_ON
            Else
                Me.myRemoteRX = COM_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsNumberDisplay() As Boolean
        Get
            ' The number display flag uses the same normalization; its string form is the
            ' NumberDisplay property.
            If Me.myNumberDisplay Is Nothing OrElse Me.myNumberDisplay.Length = 0 Then
                Me.myNumberDisplay = COM_OFF
            End If

            If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                Return True
            End If
            Return False

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myNumberDisplay = COM_ON
            Else
                Me.myNumberDisplay = COM_OFF
            End If
        End Set
    End Property

#End Region


#Region "Public Function"
    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CFaxDisplaySetting クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CFaxDisplaySetting
        ' The constructor's Off defaults are overwritten one field at a time. .NET strings are
        ' immutable, so sharing the references leaves the two objects independent.
        Dim _NewObj As CFaxDisplaySetting = New CFaxDisplaySetting()

        _NewObj.ClosedAreaRX = Me.ClosedAreaRX
        _NewObj.ForcedMemoryReceived = Me.ForcedMemoryReceived
        _NewObj.RejectCalls = Me.RejectCalls
        _NewObj.Relay = Me.Relay
        _NewObj.ReTransmission = Me.ReTransmission
        _NewObj.DialIn = Me.DialIn
        _NewObj.RemoteRX = Me.RemoteRX
        ' Raw text is copied, so a Nothing or empty field is carried over as it is rather than
        ' normalized to Off.
        _NewObj.NumberDisplay = Me.NumberDisplay

        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CFaxDisplaySetting)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CFaxDisplaySetting 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
        ' objInfo must not be Nothing, and none of Me's eight strings may be Nothing, since each
        ' check calls Equals on Me's value.
        Dim _objInfo As CFaxDisplaySetting = objInfo
        ' The comparison is ordinal and case-sensitive: "On" against "ON" returns False even
        ' though IsClosedAreaRX is True on both.
        If Not Me.ClosedAreaRX.Equals(_objInfo.ClosedAreaRX) Then Return False
        If Not Me.ForcedMemoryReceived.Equals(_objInfo.ForcedMemoryReceived) Then Return False
        If Not Me.RejectCalls.Equals(_objInfo.RejectCalls) Then Return False
        If Not Me.Relay.Equals(_objInfo.Relay) Then Return False
        If Not Me.ReTransmission.Equals(_objInfo.ReTransmission) Then Return False
        If Not Me.DialIn.Equals(_objInfo.DialIn) Then Return False
        If Not Me.RemoteRX.Equals(_objInfo.RemoteRX) Then Return False
        ' Reached only when the first seven options match; the checks stop at the first
        ' difference.
        If Not Me.NumberDisplay.Equals(_objInfo.NumberDisplay) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class

End Namespace
