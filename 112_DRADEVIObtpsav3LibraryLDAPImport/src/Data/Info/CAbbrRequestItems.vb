' Carries the group (ABBR) options: which send modes are enabled and the AutoChange flag. Copy
' returns a new instance whose send-mode flags live in their own CSendModeOptions object, so the
' copy can be changed without touching the source.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info.Parameter

Namespace Data.Info
    ''' <summary>
    ''' 環境から取得したABBR（グループ）の情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbrRequestItems

        ''' <summary>
        ''' Created eagerly; Copy calls SendModeOptions.Copy, which throws if this has been set to
        ''' Nothing.
        ''' </summary>
        Private mySendModeOptions As New CSendModeOptions
        Private myAutoChange As Boolean

        ''' <summary>
        ''' 送信モードの有効・無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property SendModeOptions() As CSendModeOptions
            Get
                Return mySendModeOptions
            End Get
            Set(ByVal value As CSendModeOptions)
                mySendModeOptions = value
            End Set
        End Property

        ''' <summary>
        ''' 名前自動変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property AutoChange() As Boolean
            Get
                Return myAutoChange
            End Get
            Set(ByVal value As Boolean)
                myAutoChange = value
            End Set
        End Property

        ''' <summary>
        ''' ABBR（グループ）情報をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CAbbrRequestItems
            Dim newItems As New CAbbrRequestItems
            With newItems
                ' CSendModeOptions.Copy puts Email, Fax and IFax into a new object rather than
                ' sharing this one.
                .SendModeOptions = SendModeOptions.Copy
                .AutoChange = AutoChange
            End With
            Return newItems
        End Function
    End Class
End Namespace
