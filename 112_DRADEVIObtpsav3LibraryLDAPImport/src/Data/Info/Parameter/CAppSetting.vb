Namespace Data.Info.Parameter
    ''' <summary>
    ''' アプリケーション設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Class CAppSetting
        ''' <summary>
        ''' Point is a structure, so the getter returns a copy. Change the position by assigning a
        ''' whole new Point. It starts at (0, 0).
        ''' </summary>
        Private myPoint As New Point
        ''' <summary>
        ''' 開始座標
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Friend Property Point() As Point
            Get
                Return myPoint
            End Get
            Set(ByVal value As Point)
                myPoint = value
            End Set
        End Property

    End Class
End Namespace
