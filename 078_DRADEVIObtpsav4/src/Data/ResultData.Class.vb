Namespace Data
    ''' <summary>
    ''' Result情報を格納する
    ''' </summary>
    Public Class CResult

        ''' <summary>
        ''' この要素を使用してエラー判定を行う
        ''' </summary>
        Public ResultInfo As String
        ''' <summary>
        ''' OpenApiで実行した際の問い合わせXML電文が格納される
        ''' </summary>
        ''' <remarks>
        ''' ただし、関数によって格納されない関数も存在するので注意
        ''' </remarks>
        Public FaultRequest As String
        ''' <summary>
        ''' ｴﾗｰ詳細
        ''' </summary>
        ''' <remarks>
        ''' OpenAPIを呼び出して失敗した場合などに使用される
        ''' </remarks>
        Public ErrorDetails As String
        ''' <summary>
        ''' エラーの表示情報
        ''' </summary>
        Public ErrorDescription As String

    End Class

End Namespace
