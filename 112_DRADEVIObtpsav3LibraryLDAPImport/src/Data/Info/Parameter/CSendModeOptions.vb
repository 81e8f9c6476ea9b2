' Stores which send modes are enabled: Email, Fax and IFax, each a Boolean that starts False. Copy
' returns a new instance with the same three flags, and because they are value types nothing is
' shared; CAbbrRequestItems.Copy relies on this to give its copy separate send-mode flags.
Namespace Data.Info.Parameter
    ''' <summary>
    ''' 送信モードクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CSendModeOptions

        ''' <summary>
        ''' All three flags default to False, so a new instance has every mode disabled until a
        ''' caller sets one.
        ''' </summary>
        Private myEmail As Boolean
        Private myFax As Boolean
        Private myIFax As Boolean

        ''' <summary>
        ''' Email
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Email() As Boolean
            Get
                Return myEmail
            End Get
            Set(ByVal value As Boolean)
                myEmail = value
            End Set
        End Property

        ''' <summary>
        ''' Fax
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Fax() As Boolean
            Get
                Return myFax
            End Get
            Set(ByVal value As Boolean)
                myFax = value
            End Set
        End Property

        ''' <summary>
        ''' I-Fax
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property IFax() As Boolean
            Get
                Return myIFax
            End Get
            Set(ByVal value As Boolean)
                myIFax = value
            End Set
        End Property

        ''' <summary>
        ''' 送信モードをコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CSendModeOptions
            Dim newOptions As New CSendModeOptions
            With newOptions
                ' Each flag is assigned by value; the three are independent and may all be True or
                ' all be False at the same time.
                .Email = Email
                .Fax = Fax
                .IFax = IFax
            End With
            Return newOptions
        End Function

    End Class
End Namespace
