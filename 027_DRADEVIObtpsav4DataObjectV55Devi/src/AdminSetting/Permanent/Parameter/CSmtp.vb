Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    '''  [V3.5]機能/Email を設定する CSmtp クラス
    ''' </summary>
    ''' <remarks>[V3.5]CSmtp クラスを追加
    ''' 
    '''</remarks>
    Public Class CSmtp

        ''' <summary>
        ''' Port and Timeout are kept as text, so no range or format is checked here. Whatever the
        ''' caller sets is copied and compared as is.
        ''' </summary>
        Private myAddress As String
        Private myPort As String
        Private myTimeout As String
        ''' <summary>
        '''  Addressプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>[v3.5]Addressを追加
        ''' </remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        ''' <summary>
        '''  Portプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>[v3.5]Portを追加
        ''' </remarks>
        Public Property Port() As String
            Get
                Return Me.myPort
            End Get
            Set(ByVal Value As String)
                Me.myPort = Value
            End Set
        End Property
        ''' <summary>
        '''  Timeoutプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>[v3.5]Timeoutを追加
        ''' </remarks>
        Public Property Timeout() As String
            Get
                Return Me.myTimeout
            End Get
            Set(ByVal Value As String)
                Me.myTimeout = Value
            End Set
        End Property

        ''' <summary>
        ''' 【機能】コンストラクタ<br/>
        ''' </summary>
        ''' <remarks></remarks>
        ''' [V3.5]　コンストラクタを追加
        Public Sub New()

            ' 各メンバを初期化する
            Me.myAddress = ""
            ' Every field starts as a string rather than Nothing. This lets Equals call
            ' String.Equals on this instance's fields.
            Me.myPort = ""
            Me.myTimeout = ""

        End Sub

        ''' <summary>
        ''' CSmtpオブジェクトを複製
        ''' </summary>
        ''' <returns></returns>
        ''' [V3.5]　Copyメソッドを追加
        ''' <remarks></remarks>
        Public Function Copy() As CSmtp

            ' All fields are strings, so the copy shares nothing mutable with the source.
            Dim objInfo As New CSmtp
            With objInfo
                .Address = Me.Address
                .Port = Me.Port
                .Timeout = Me.Timeout
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 自己の値と引数で与えた特定クラスの値が等値かを判定する<br/>
        ''' </summary>
        ''' <param name="objInfo">[V3.5]CSmtp　オブジェクト</param>
        ''' <returns>True: 等しい, False: 等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmtp) As Boolean

            ' The comparison is on text, so port "25" and "025" count as different settings.
            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Port.Equals(.Port) Then Return False
                If Not Me.Timeout.Equals(.Timeout) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
