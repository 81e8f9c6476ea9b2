' Holds eight on/off fax display options as the strings On and Off, and gives each option two
' views. The first is a plain string property that XmlSerializer reads and writes. The second is
' an XmlIgnore Boolean property for code that wants True or False. The constructor fills every
' field with Off, Copy builds a fresh instance and moves all eight strings across, and the typed
' Equals compares the eight raw strings in declaration order. The Boolean getters share the
' backing fields with the string properties, turn Nothing or empty text into Off when read, and
' accept On in any letter case.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>Fax情報表示設定クラス</summary>
    Public Class CFaxDisplaySetting
#Region "Constants"
        ''' <summary>データセットオブジェクトに格納する状態(On)</summary>
        Private Const COM_ON As String = "On"
        ''' <summary>データセットオブジェクトに格納する状態(Off)</summary>
        Private Const COM_OFF As String = "Off"
#End Region

#Region "Member"
        ''' <summary>閉域通信設定</summary>
        Private myClosedAreaRX As String
        ''' <summary>強制メモリ受信</summary>
        Private myForcedMemoryReceived As String
        ''' <summary>着信拒否</summary>
        Private myRejectCalls As String
        ''' <summary>リレー送信</summary>
        Private myRelay As String
        ''' <summary>再送信</summary>
        Private myReTransmission As String
        ''' <summary>ダイヤルイン受信</summary>
        Private myDialIn As String
        ''' <summary>リモート受信</summary>
        Private myRemoteRX As String
        ''' <summary>発信元表示</summary>
        Private myNumberDisplay As String
#End Region

#Region "Property"
        ''' <summary>閉域通信設定</summary>
        Public Property ClosedAreaRX() As String
            Get
                ' Returns the stored text unchanged. Unlike IsClosedAreaRX it neither fills in Off
                ' for Nothing nor folds letter case, so a value set to Nothing reaches callers as
                ' Nothing.
                Return myClosedAreaRX
            End Get
            Set(ByVal value As String)
                ' Any text is accepted here. Only On, in some letter case, reads as True through
                ' IsClosedAreaRX; every other value, such as Yes, reads as False.
                myClosedAreaRX = value
            End Set
        End Property

        ''' <summary>強制メモリ受信</summary>
        Public Property ForcedMemoryReceived() As String
            Get
                Return myForcedMemoryReceived
            End Get
            Set(ByVal value As String)
                myForcedMemoryReceived = value
            End Set
        End Property

        ''' <summary>着信拒否</summary>
        Public Property RejectCalls() As String
            Get
                Return myRejectCalls
            End Get
            Set(ByVal value As String)
                myRejectCalls = value
            End Set
        End Property

        ''' <summary>リレー送信</summary>
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        ''' <summary>再送信</summary>
        Public Property ReTransmission() As String
            Get
                Return myReTransmission
            End Get
            Set(ByVal value As String)
                myReTransmission = value
            End Set
        End Property

        ''' <summary>ダイアルイン受信</summary>
        Public Property DialIn() As String
            Get
                Return myDialIn
            End Get
            Set(ByVal value As String)
                myDialIn = value
            End Set
        End Property

        ''' <summary>リモート受信</summary>
        Public Property RemoteRX() As String
            Get
                Return myRemoteRX
            End Get
            Set(ByVal value As String)
                myRemoteRX = value
            End Set
        End Property

        ''' <summary>発信元表示</summary>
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
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Every flag starts as Off so no field is Nothing after construction. Equals calls
            ' String.Equals on this instance's fields and would throw NullReferenceException on a
            ' Nothing field.
            MyClass.ClosedAreaRX = COM_OFF
            MyClass.ForcedMemoryReceived = COM_OFF
            MyClass.RejectCalls = COM_OFF
            MyClass.Relay = COM_OFF
            MyClass.ReTransmission = COM_OFF
            MyClass.DialIn = COM_OFF
            MyClass.RemoteRX = COM_OFF
            MyClass.NumberDisplay = COM_OFF
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CFaxDisplaySetting</returns>
        Public Function Copy() As CFaxDisplaySetting
            ' New already sets all eight fields to Off, and each is then overwritten from this
            ' instance. Strings are immutable, so later changes to either object's flags never
            ' show in the other.
            Dim result As New CFaxDisplaySetting
            With result
                .ClosedAreaRX = MyClass.ClosedAreaRX
                .ForcedMemoryReceived = MyClass.ForcedMemoryReceived
                .RejectCalls = MyClass.RejectCalls
                .Relay = MyClass.Relay
                .ReTransmission = MyClass.ReTransmission
                .DialIn = MyClass.DialIn
                .RemoteRX = MyClass.RemoteRX
                .NumberDisplay = MyClass.NumberDisplay
            End With
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
            ' This overload is chosen only when the argument's static type is CFaxDisplaySetting;
            ' a call with an Object argument goes to Object.Equals and compares references. The
            ' checks stop at the first mismatch and compare exact text, so On against ON gives
            ' False although both read True through the Boolean properties. objInfo must not be
            ' Nothing. A Nothing field on this side throws, whereas a Nothing field in objInfo
            ' just gives False.
            With objInfo
                If MyClass.ClosedAreaRX.Equals(.ClosedAreaRX) = False Then
                    Return False
                End If
                If MyClass.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = False Then
                    Return False
                End If
                If MyClass.RejectCalls.Equals(.RejectCalls) = False Then
                    Return False
                End If
                If MyClass.Relay.Equals(.Relay) = False Then
                    Return False
                End If
                If MyClass.ReTransmission.Equals(.ReTransmission) = False Then
                    Return False
                End If
                If MyClass.DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                If MyClass.RemoteRX.Equals(.RemoteRX) = False Then
                    Return False
                End If
                If MyClass.NumberDisplay.Equals(.NumberDisplay) = False Then
                    Return False
                End If
            End With
            ' Reached only when all eight strings matched.
            Return True
        End Function
#End Region

#Region "XMLSPECIALPROPERTY"
        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing this Boolean view, so each flag is serialized
        ''' once, through its string property ClosedAreaRX.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsClosedAreaRX() As Boolean
            Get
                ' Reading has a side effect: Nothing or empty text is rewritten to Off. Afterwards
                ' ClosedAreaRX returns Off and Equals no longer throws on this field.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
                    myClosedAreaRX = COM_OFF
                End If
                ' Both sides are upper-cased, so On, ON and on all give True; Off or any other
                ' text gives False.
                If myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical spelling, so setting True when the field held ON leaves it
                ' as On, which changes what Equals sees.
                If value = True Then
                    myClosedAreaRX = COM_ON
                Else
                    myClosedAreaRX = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsForcedMemoryReceived() As Boolean
            Get
                ' Same rule as IsClosedAreaRX: Nothing or empty becomes Off in the field itself
                ' before the test, so ForcedMemoryReceived never returns Nothing after this getter
                ' runs.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
                    myForcedMemoryReceived = COM_OFF
                End If
                ' Case-insensitive match against On; for example on gives True and Yes gives
                ' False.
                If myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only On or Off is ever stored from here.
                If value = True Then
                    myForcedMemoryReceived = COM_ON
                Else
                    myForcedMemoryReceived = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRejectCalls() As Boolean
            Get
                ' Nothing or empty is stored back as Off, then the case-insensitive test against
                ' On decides the result.
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
                    myRejectCalls = COM_OFF
                End If
                If myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True stores On and False stores Off, replacing any other spelling held before.
                If value = True Then
                    myRejectCalls = COM_ON
                Else
                    myRejectCalls = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReTransmission() As Boolean
            Get
                ' Normalizes Nothing or empty to Off in the field before comparing, so a later
                ' ReTransmission read returns Off.
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
                    myReTransmission = COM_OFF
                End If
                If myReTransmission.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores exactly On or Off.
                If value = True Then
                    myReTransmission = COM_ON
                Else
                    myReTransmission = COM_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsRelay() As Boolean
            Get
                ' Nothing or empty becomes Off here; ON or on still count as True.
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then
                    myRelay = COM_OFF
                End If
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

        <XmlIgnore()> _
        Public Property IsDialIn() As Boolean
            Get
                ' Same normalize-then-compare rule: Nothing or empty is written back as Off, then
                ' any casing of On gives True.
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
                    myDialIn = COM_OFF
                End If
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

        <XmlIgnore()> _
        Public Property IsRemoteRX() As Boolean
            Get
                ' Nothing or empty is saved as Off before the case-insensitive check against On.
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
                    myRemoteRX = COM_OFF
                End If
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

        <XmlIgnore()> _
        Public Property IsNumberDisplay() As Boolean
            Get
                ' Nothing or empty turns into Off in the field; the comparison that follows
                ' ignores letter case.
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
                    myNumberDisplay = COM_OFF
                End If
                If myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True writes On and False writes Off, the only two values this setter produces.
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
