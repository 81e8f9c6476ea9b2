' Holds the request options for importing ABBR entries: the send-mode options and two auto-change
' flags. Copy returns a new object with copied send-mode options and the two Booleans.
' SetV3DataObject fills the object from a v2 request by passing that request to SendModeOptions
' and reading the flags from its AbbrRequestItems member.
Namespace Data.Info
    Public Class CAbbrRequestItems

#Region "内部変数"

        ''' <summary>
        ''' Created with New, so a new instance already has SendModeOptions, and Copy and
        ''' SetV3DataObject can call into it without a Nothing check.
        ''' </summary>
        Private mySendModeOptions As New Parameter.CSendModeOptions
        Private myAutoChange As Boolean
        Private myAutoChange2 As Boolean

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' 送信種別オプション
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SendModeOptions() As Parameter.CSendModeOptions
            Get
                Return mySendModeOptions
            End Get
            Set(ByVal value As Parameter.CSendModeOptions)
                mySendModeOptions = value
            End Set
        End Property

        ''' <summary>
        ''' 項目自動変換のチェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoChange() As Boolean
            Get
                Return myAutoChange
            End Get
            Set(ByVal value As Boolean)
                myAutoChange = value
            End Set
        End Property


        ''' <summary>
        ''' 項目文字数制限時のチェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoChange2() As Boolean
            Get
                Return myAutoChange2
            End Get
            Set(ByVal value As Boolean)
                myAutoChange2 = value
            End Set
        End Property

#End Region

#Region "内部プロパティコピー"

        ''' <summary>
        ''' CAbbrRequestItemsオブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CAbbrRequestItems


            Dim c As New CAbbrRequestItems

            With c
                .SendModeOptions = SendModeOptions.Copy
                .AutoChange = AutoChange
                .AutoChange2 = AutoChange2
            End With

            Return c

        End Function

#End Region

#Region "V3オブジェクト用処理"
        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)

            Dim data As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.CAbbrRequestItems = _
                objRequest.AbbrRequestItems

            ' Receives the whole v2 request, like the other SetV3DataObject methods, and runs
            ' before the flags are read. If objRequest.AbbrRequestItems were Nothing, the
            ' send-mode options would already be updated when reading AutoChange throws.
            Me.SendModeOptions.SetV3DataObject(objRequest)
            Me.AutoChange = data.AutoChange
            Me.AutoChange2 = data.AutoChange2

            data = Nothing

        End Sub

#End Region

    End Class
End Namespace
