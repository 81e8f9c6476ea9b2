Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Fax sending options. Each flag is kept as text so the XML holds "True" or "False". The Is*
    ''' properties give the same flag as a Boolean and are left out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="FaxSendMode")> _
    Public Class CFaxSendMode
        ''' <summary>密着送信（未設定、set）</summary>
        Private myQuickSend As String = ""
        ''' <summary>パスワード送信（未設定、set）</summary>
        Private myPasswordSend As String = ""
        ''' <summary>ポーリング送信（未設定、set）</summary>
        Private myPollingSend As String = ""
        ''' <summary>F-Code（未設定、set）</summary>
        Private myFCode As String = ""
        ''' <summary>発信元情報通知</summary>
        Private myIdSend As String = ""
        ''' <summary>時刻設定</summary>
        Private myTimer As New CTimer
        ''' <summary>自局名</summary>
        Private myTxSUB As String = ""
        ''' <summary>自局パスワード</summary>
        Private myTxPWD As String = ""

        ''' <summary>密着送信（未設定、set）</summary>
        Public Property QuickSend() As String
            Get
                Return myQuickSend
            End Get
            Set(ByVal Value As String)
                myQuickSend = Value
            End Set
        End Property
        ''' <summary>パスワード送信（未設定、set）</summary>
        Public Property PasswordSend() As String
            Get
                Return myPasswordSend
            End Get
            Set(ByVal Value As String)
                myPasswordSend = Value
            End Set
        End Property
        ''' <summary>ポーリング送信（未設定、set）</summary>
        Public Property PollingSend() As String
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As String)
                myPollingSend = Value
            End Set
        End Property
        ''' <summary>F-Code（未設定、set）</summary>
        Public Property FCode() As String
            Get
                Return myFCode
            End Get
            Set(ByVal Value As String)
                myFCode = Value
            End Set
        End Property
        ''' <summary>発信元情報通知</summary>
        Public Property IdSend() As String
            Get
                Return myIdSend
            End Get
            Set(ByVal Value As String)
                myIdSend = Value
            End Set
        End Property
        ''' <summary>時刻設定</summary>
        Public Property Timer() As CTimer
            Get
                Return myTimer
            End Get
            Set(ByVal Value As CTimer)
                myTimer = Value
            End Set
        End Property
        ''' <summary>自局名</summary>
        Public Property TxSUB() As String
            Get
                Return myTxSUB
            End Get
            Set(ByVal Value As String)
                myTxSUB = Value
            End Set
        End Property
        ''' <summary>自局パスワード</summary>
        Public Property TxPWD() As String
            Get
                Return myTxPWD
            End Get
            Set(ByVal Value As String)
                myTxPWD = Value
            End Set
        End Property

        ''' <summary>
        ''' Flags must hold text that CBool can read before Equals or any Is* getter runs. The field
        ''' initializers leave "", so the constructor resets them to "False" first.
        ''' </summary>
        Public Sub New()
            SetDefault()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CFaxSendMode
            Dim [myClass] As New CFaxSendMode
            With [myClass]
                .QuickSend = QuickSend
                .PasswordSend = PasswordSend
                .PollingSend = PollingSend
                .FCode = FCode
                .IdSend = IdSend
                ' Timer goes through its own Copy rather than handing over this instance's
                ' reference.
                .Timer = Timer.Copy
                .TxSUB = TxSUB
                .TxPWD = TxPWD
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxSendMode) As Boolean
            Dim obj As CFaxSendMode = objInfo

            ' Flags are compared as Booleans, so two spellings that CBool reads the same count as
            ' equal. A flag CBool cannot read throws here.
            If IsQuickSend.Equals(obj.IsQuickSend) = False Then Return False
            If IsPasswordSend.Equals(obj.IsPasswordSend) = False Then Return False
            If IsPollingSend.Equals(obj.IsPollingSend) = False Then Return False
            If IsFCode.Equals(obj.IsFCode) = False Then Return False
            If IsIdSend.Equals(obj.IsIdSend) = False Then Return False
            If Timer.Equals(obj.Timer) = False Then Return False
            ' Text fields use String.Equals, which is ordinal and case-sensitive. A field set to
            ' Nothing throws.
            If TxSUB.Equals(obj.TxSUB) = False Then Return False
            If TxPWD.Equals(obj.TxPWD) = False Then Return False

            Return True
        End Function
        ''' <summary>
        ''' Flags go back to "False" rather than "", so the Is* getters can read them.
        ''' </summary>
        Public Sub SetDefault()
            myQuickSend = CStr(False)
            myPasswordSend = CStr(False)
            myPollingSend = CStr(False)
            myFCode = CStr(False)
            myIdSend = CStr(False)
            ' Resets the existing CTimer in place. Anyone holding the reference from Timer sees
            ' the reset as well.
            myTimer.SetDefault()
            myTxSUB = ""
            myTxPWD = ""
        End Sub

        ''' <summary>
        ''' Ignored by the serializer so that each flag is written once, through its text property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsQuickSend() As Boolean
            Get
                ' CBool on text throws InvalidCastException for a value such as "" that it cannot
                ' read.
                Return CBool(myQuickSend)
            End Get
            Set(ByVal Value As Boolean)
                myQuickSend = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsIdSend() As Boolean
            Get
                Return CBool(myIdSend)
            End Get
            Set(ByVal Value As Boolean)
                myIdSend = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsPollingSend() As Boolean
            Get
                Return CBool(myPollingSend)
            End Get
            Set(ByVal Value As Boolean)
                myPollingSend = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsFCode() As Boolean
            Get
                Return CBool(myFCode)
            End Get
            Set(ByVal Value As Boolean)
                myFCode = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsPasswordSend() As Boolean
            Get
                Return CBool(myPasswordSend)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordSend = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
