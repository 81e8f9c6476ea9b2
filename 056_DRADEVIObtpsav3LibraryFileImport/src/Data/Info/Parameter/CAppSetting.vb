Namespace Data.Info.Parameter
    ''' <summary>
    ''' A new instance has window position (0, 0) and FormMaxPage 0 until set.
    ''' </summary>
    Friend Class CAppSetting

        ''' <summary>
        ''' ウィンドウ位置
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property Point() As Drawing.Point

        ''' <summary>
        ''' Form最大ページ数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property FormMaxPage() As Integer

    End Class
End Namespace
