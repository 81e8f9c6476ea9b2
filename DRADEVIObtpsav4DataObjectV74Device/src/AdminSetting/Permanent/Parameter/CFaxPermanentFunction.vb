Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Fields start with two different defaults. InputTwiceSend, InputTwiceRegistration and
    ''' FaxJobLimit start as "Off"; the rest start as "". Because the Is properties below treat
    ''' anything but "Off" as on, a fresh object reads True for IsmyRelay, IsRelayPrinting,
    ''' IsDisplayDestinationCheck and IsCancelStampSetting.
    ''' </summary>
    Public Class CFaxPermanentFunction
        Public Sub New()
            myFCode = ""
            myNumberDisplay = ""
            myNameDisplay = ""
            myBind = ""
            myInputTwiceSend = FUNC_STAUS_OFF
            myInputTwiceRegistration = FUNC_STAUS_OFF
            ' A fresh CSendAuthPassword is created so that Copy and Equals, which both call into
            ' SendAuthPassword, have an object to work on.
            mySendAuthPassword = New CSendAuthPassword
            myRelay = ""
            myRelayPrinting = ""
            myDisplayDestinationCheck = ""
            myCancelStampSetting = ""
            myFaxJobLimit = FUNC_STAUS_OFF
        End Sub

        Public Function Copy() As CFaxPermanentFunction
            Dim copyValue As New CFaxPermanentFunction
            With copyValue
                .FCode = Me.FCode
                .NumberDisplay = Me.NumberDisplay
                .NameDisplay = Me.NameDisplay
                .Bind = Me.Bind
                .InputTwiceSend = Me.InputTwiceSend
                .InputTwiceRegistration = Me.InputTwiceRegistration
                ' Takes the result of SendAuthPassword.Copy instead of the same reference.
                ' Assigning Me.SendAuthPassword directly would make both objects hold one
                ' instance.
                .SendAuthPassword = Me.SendAuthPassword.Copy
                .Relay = Me.Relay
                .RelayPrinting = Me.RelayPrinting
                .DisplayDestinationCheck = Me.DisplayDestinationCheck
                .CancelStampSetting = Me.CancelStampSetting
                .FaxJobLimit = Me.FaxJobLimit
            End With
            Return copyValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and no string here, nor SendAuthPassword, may be set to
        ''' Nothing. The string comparisons are ordinal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxPermanentFunction) As Boolean
            With objInfo
                If Not Me.FCode.Equals(.FCode) Then Return False
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then Return False
                If Not Me.NameDisplay.Equals(.NameDisplay) Then Return False
                If Not Me.Bind.Equals(.Bind) Then Return False
                If Not Me.InputTwiceSend.Equals(.InputTwiceSend) Then Return False
                If Not Me.InputTwiceRegistration.Equals(.InputTwiceRegistration) Then Return False
                If Not Me.SendAuthPassword.Equals(.SendAuthPassword) Then Return False
                If Not Me.Relay.Equals(.Relay) Then Return False
                If Not Me.RelayPrinting.Equals(.RelayPrinting) Then Return False
                If Not Me.DisplayDestinationCheck.Equals(.DisplayDestinationCheck) Then Return False
                If Not Me.CancelStampSetting.Equals(.CancelStampSetting) Then Return False
                If Not Me.FaxJobLimit.Equals(.FaxJobLimit) Then Return False

            End With

            Return True
        End Function


        Private myFCode As String
        ''' <summary>
        ''' FCode
        ''' </summary>
        Public Property FCode() As String
            Get
                Return myFCode
            End Get
            Set(ByVal value As String)
                myFCode = value
            End Set
        End Property

        ''' <summary>
        ''' ナンバー表示状態
        ''' Ｆコード機能使用時、ナンバー表示状態を設定します。
        ''' </summary>
        Private myNumberDisplay As String
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 名称表示状態
        ''' Ｆコード機能使用時、名称表示状態を設定します。
        ''' </summary>
        Private myNameDisplay As String
        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal value As String)
                myNameDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Bind
        ''' 送信機能でＢｉｎｄをする・しないを設定します。
        ''' </summary>
        Private myBind As String
        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal value As String)
                myBind = value
            End Set
        End Property

        ''' <summary>
        ''' Ｆコード番号の２度入力有無
        ''' Ｆコード機能使用時、番号入力を２度確認するか設定します。
        ''' </summary>
        Private myInputTwiceSend As String
        Public Property InputTwiceSend() As String
            Get
                Return myInputTwiceSend
            End Get
            Set(ByVal value As String)
                myInputTwiceSend = value
            End Set
        End Property

        ''' <summary>
        ''' 新規Ｆコード登録時の番号２度入力
        ''' Ｆコード機能使用時、Ｆコード新規登録時にＦコード番号の入力を２度入力する・しないの設定を行います。
        ''' </summary>
        Private myInputTwiceRegistration As String
        Public Property InputTwiceRegistration() As String
            Get
                Return myInputTwiceRegistration
            End Get
            Set(ByVal value As String)
                myInputTwiceRegistration = value
            End Set
        End Property

        ''' <summary>
        ''' 送信認証パスワード
        ''' </summary>
        Private mySendAuthPassword As CSendAuthPassword
        Public Property SendAuthPassword() As CSendAuthPassword
            Get
                Return mySendAuthPassword
            End Get
            Set(ByVal value As CSendAuthPassword)
                mySendAuthPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Relay
        ''' </summary>
        Private myRelay As String
        Public Property Relay() As String
            Get
                Return myRelay
            End Get
            Set(ByVal value As String)
                myRelay = value
            End Set
        End Property

        ''' <summary>
        ''' Relay印刷
        ''' </summary>
        Private myRelayPrinting As String
        Public Property RelayPrinting() As String
            Get
                Return myRelayPrinting
            End Get
            Set(ByVal value As String)
                myRelayPrinting = value
            End Set
        End Property

        ''' <summary>
        ''' 送信先確認表示 
        ''' </summary>
        Private myDisplayDestinationCheck As String
        Public Property DisplayDestinationCheck() As String
            Get
                Return myDisplayDestinationCheck
            End Get
            Set(ByVal value As String)
                myDisplayDestinationCheck = value
            End Set
        End Property

        ''' <summary>
        '''   予約取消し時の原稿コピー設定  
        ''' </summary>
        Private myCancelStampSetting As String
        Public Property CancelStampSetting() As String
            Get
                Return myCancelStampSetting
            End Get
            Set(ByVal value As String)
                myCancelStampSetting = value
            End Set
        End Property

        Private myFaxJobLimit As String
        ''' <summary>
        ''' Faxジョブ数制限
        ''' </summary>
        Public Property FaxJobLimit() As String
            Get
                Return myFaxJobLimit
            End Get
            Set(ByVal value As String)
                myFaxJobLimit = value
            End Set
        End Property
        ''' <summary>
        ''' These are the values the Is properties write. Reading differs by property: FaxJobLimit
        ''' is on only for exactly "On", while the others are on for anything but "Off".
        ''' </summary>
        Public Const FUNC_STAUS_ON As String = "On"
        Public Const FUNC_STAUS_OFF As String = "Off"
        ''' <summary>
        ''' Kept out of the XML so that each switch is stored once, as its On/Off string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInputTwiceSend() As Boolean
            Get
                ' This test is the inverse of the one in IsFaxJobLimit. Nothing, "" and any text
                ' other than "Off" all read True, because the = operator treats Nothing as "". The
                ' constructor sets "Off", so a fresh object reads False.
                If myInputTwiceSend = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myInputTwiceSend = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myInputTwiceSend = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsInputTwiceRegistration() As Boolean
            Get
                ' Same rule as IsInputTwiceSend: only "Off" reads False. The field starts as
                ' "Off", so a fresh object reads False.
                If myInputTwiceRegistration = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myInputTwiceRegistration = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myInputTwiceRegistration = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rule as IsInputTwiceSend, but Relay starts as "". A fresh object reads True until
        ''' Relay is set to "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsmyRelay() As Boolean
            Get
                If myRelay = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myRelay = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myRelay = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only "Off" reads False. RelayPrinting starts as "", so a fresh object reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsRelayPrinting() As Boolean
            Get
                If myRelayPrinting = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myRelayPrinting = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myRelayPrinting = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Only "Off" reads False. DisplayDestinationCheck starts as "", so a fresh object reads
        ''' True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayDestinationCheck() As Boolean
            Get
                If myDisplayDestinationCheck = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myDisplayDestinationCheck = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myDisplayDestinationCheck = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Only "Off" reads False. CancelStampSetting starts as "", so a fresh object reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCancelStampSetting() As Boolean
            Get
                If myCancelStampSetting = CFaxPermanentFunction.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myCancelStampSetting = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myCancelStampSetting = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other switches in this class, only exactly "On" reads True. Reading also
        ''' replaces Nothing or "" in the field with "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxJobLimit() As Boolean
            Get
                If String.IsNullOrEmpty(myFaxJobLimit) = True Then
                    myFaxJobLimit = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If

                If myFaxJobLimit.Equals(CFaxPermanentFunction.FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myFaxJobLimit = CFaxPermanentFunction.FUNC_STAUS_ON
                Else
                    myFaxJobLimit = CFaxPermanentFunction.FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
