Namespace Data.Info
    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CAbbrRequestItems
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  短縮インポート条件
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CAbbrRequestItems

        ''' <summary>
        ''' 宛先種別の存在しない短縮を除外する
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendModeOptions As New Info.Parameter.CSendModeOptions
        ''' <summary>
        ''' グループ名が重複する場合は、自動でグループ名を変更する
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoChange As Boolean
        ''' <summary>
        ''' 宛先名が重複する場合は、自動で宛先名を変更する
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoChange2 As Boolean

        ''' <summary>
        ''' 宛先種別の存在しない短縮を除外する - プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>宛先種別の存在しない短縮を除外する[プロパティ]</remarks>
        Public Property SendModeOptions() As Info.Parameter.CSendModeOptions
            Get
                Return Me.mySendModeOptions
            End Get
            Set(ByVal value As Info.Parameter.CSendModeOptions)
                ' Stores the given options object itself, so a caller that keeps a reference can
                ' still change it afterwards.
                Me.mySendModeOptions = value
            End Set
        End Property

        ''' <summary>
        ''' グループ名が重複する場合は、自動でグループ名を変更する - プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>グループ名が重複する場合は、自動でグループ名を変更する[プロパティ]</remarks>
        Public Property AutoChange() As Boolean
            Get
                Return Me.myAutoChange
            End Get
            Set(ByVal value As Boolean)
                Me.myAutoChange = value
            End Set
        End Property

        ''' <summary>
        ''' 宛先名が重複する場合は、自動で宛先名を変更する - プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>宛先名が重複する場合は、自動で宛先名を変更する[プロパティ]</remarks>
        Public Property AutoChange2() As Boolean
            Get
                Return Me.myAutoChange2
            End Get
            Set(ByVal value As Boolean)
                Me.myAutoChange2 = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	3/12/2014	Created
        ''' </history>
        Friend Function Copy() As CAbbrRequestItems
            Copy = New CAbbrRequestItems
            With Copy
                ' Goes through the options' own Copy instead of assigning the same reference to
                ' the new instance.
                .SendModeOptions = _
                    Me.SendModeOptions.Copy()
                ' Both duplicate-name flags are plain Booleans and are copied by value.
                .AutoChange = Me.AutoChange
                .AutoChange2 = Me.AutoChange2
            End With
        End Function

        '機能別追加 UserID連携 2015/01/09 START
        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objRequest">リクエスト</param>
        ''' <remarks></remarks>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            '2017/08/01 ADD START タイマー処理対応
            With objRequest.AbbrRequestItems
                'パラメータオブジェクトから取得
                Me.SendModeOptions.SetV3DataObject(objRequest)
                ' The send-mode options above take the whole v2 request, not its AbbrRequestItems.
                ' Only these two flags read from the With target.
                Me.AutoChange = .AutoChange
                Me.AutoChange2 = .AutoChange2

            End With
            '2017/08/01 ADD END タイマー処理対応


        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
