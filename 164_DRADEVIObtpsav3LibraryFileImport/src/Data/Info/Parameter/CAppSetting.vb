Namespace Data.Info.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CAppSetting
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   アプリケーションの設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/8/3	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Class CAppSetting

        ''' <summary>
        '''   アプリケーションを起動する場所 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myPoint As New System.Drawing.Point

        ''' <summary>
        '''   フォームの最大フォームニ数 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myFormMaxPage As Integer

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   アプリケーションを起動する場所 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property Point() As System.Drawing.Point
            Get
                ' Point is a structure, so the getter returns a copy. Changing X or Y on the
                ' result does not change the stored point; assign a whole Point instead.
                Return Me.myPoint
            End Get
            Set(ByVal Value As System.Drawing.Point)
                Me.myPoint = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   フォームの最大フォームニ数 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property FormMaxPage() As Integer
            Get
                ' Zero until set, and no range is checked here.
                Return Me.myFormMaxPage
            End Get
            Set(ByVal Value As Integer)
                Me.myFormMaxPage = Value
            End Set
        End Property

    End Class

End Namespace
