
' Groups the address-book request options: a send-mode options object and two independent Boolean
' flags. The options object is created with the instance, so SendModeOptions returns an object
' until a caller replaces it with Nothing. Copy gives the new instance the result of the options
' object's own Copy and copies both flags by value, so changing a flag on a copy leaves the source
' as it was.
Namespace Data.Info
    ''' <summary>
    ''' CAbbrRequestItems
    ''' FileImportライブラリ アドレス帳関連リクエスト情報格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbrRequestItems
        ' ＜定数＞
        ' ＜変数＞
        ''' <summary>
        ''' 送信モードオプション
        ''' </summary>
        ''' <remarks></remarks>
        Dim mySendModeOptions As Parameter.CSendModeOptions = New Parameter.CSendModeOptions()
        ''' <summary>
        ''' 自動変更フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAutoChange As Boolean



        '＜自動変更を行い場合で入力している時間は新しい番号を使うことができる旨の通知項目
        Dim myAutoChange2 As Boolean
        ' ＜プロパティ＞
        ''' <summary>
        ''' 送信モードオプション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendModeOptions() As Parameter.CSendModeOptions
            Get
                Return mySendModeOptions
            End Get
            Set(ByVal Value As Parameter.CSendModeOptions)
                mySendModeOptions = Value
            End Set
        End Property
        ''' <summary>
        ''' 自動変更フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoChange() As Boolean
            Get
                Return myAutoChange
            End Get
            Set(ByVal Value As Boolean)
                myAutoChange = Value
            End Set
        End Property


        ''' <summary>
        ''' Independent of AutoChange: neither setter touches the other flag, so a caller that wants
        ''' both set must assign both.
        ''' </summary>
        Public Property AutoChange2() As Boolean
            Get
                Return myAutoChange2
            End Get
            Set(ByVal value As Boolean)
                myAutoChange2 = value
            End Set
        End Property

        ''' <summary>
        ''' Friend, so only this assembly copies it; a Nothing SendModeOptions makes
        ''' SendModeOptions.Copy() throw. A flag added later must be copied here too, or copies get
        ''' False for it.
        ''' </summary>
        Friend Function Copy() As CAbbrRequestItems
            Dim clone As CAbbrRequestItems = New CAbbrRequestItems()
            With clone
                .SendModeOptions = SendModeOptions.Copy()
                .AutoChange = AutoChange
                .AutoChange2 = AutoChange2
            End With
            Return clone
        End Function


    End Class
End Namespace
