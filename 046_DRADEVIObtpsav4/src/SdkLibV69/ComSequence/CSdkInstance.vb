Namespace SdkLibV69.ComSequence

    ''' <summary>
    ''' 固定の通信パラメーター: CSdkSequence の一括ユーザー・部門設定がリクエストに渡す待ち時間。
    ''' 他の版の同じ処理が渡す 1000 と同じ値。
    ''' </summary>
    Public NotInheritable Class CSdkInstance

        ''' <summary>リクエストの待ち時間</summary>
        Public Const Fixed_TimeOut As Integer = 1000
        ''' <summary>繰り返し送るリクエストの待ち時間</summary>
        Public Const Fixed_TimeOut_Count As Integer = 1000

    End Class

End Namespace
