Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' PS設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPsSetting

#Region "Member"
        ''' <summary>
        ''' カラーで印刷
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorPrint As String = ""
        ''' <summary>
        ''' ページオーダー
        ''' </summary>
        ''' <remarks></remarks>
        Private myPageOrder As String = ""
        ''' <summary>
        ''' PS Error Print
        ''' </summary>
        ''' <remarks></remarks>
        Private myPsErrorPrint As String = ""
        ''' <summary>
        ''' 印刷の際はカバーページをつける
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintCoverPage As String = ""
        ''' <summary>
        ''' 不明なフォント名はCourierに置き換える
        ''' </summary>
        ''' <remarks></remarks>
        Private myCourierSubstitution As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        ''' カラーで印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrint() As String
            Get
                Return myColorPrint
            End Get
            Set(ByVal Value As String)
                myColorPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' ページオーダー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PageOrder() As String
            Get
                Return myPageOrder
            End Get
            Set(ByVal Value As String)
                myPageOrder = Value
            End Set
        End Property
        ''' <summary>
        ''' PSエラーを印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PsErrorPrint() As String
            Get
                Return myPsErrorPrint
            End Get
            Set(ByVal Value As String)
                myPsErrorPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' 印刷の際はカバーページをつける
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintCoverPage() As String
            Get
                Return myPrintCoverPage
            End Get
            Set(ByVal Value As String)
                myPrintCoverPage = Value
            End Set
        End Property
        ''' <summary>
        ''' 不明なフォント名はCourierに置き換える
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CourierSubstitution() As String
            Get
                Return myCourierSubstitution
            End Get
            Set(ByVal Value As String)
                myCourierSubstitution = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPsSetting
            ' All five settings are strings, so field assignment is a full copy. A setting added
            ' to the class must also be added here and in Equals, or copies and comparisons will
            ' ignore it.
            Dim objInfo As CPsSetting = New CPsSetting
            With objInfo
                .ColorPrint = Me.ColorPrint
                .PageOrder = Me.PageOrder
                .PsErrorPrint = Me.PsErrorPrint
                .PrintCoverPage = Me.PrintCoverPage
                .CourierSubstitution = Me.CourierSubstitution
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPsSetting) As Boolean
            ' Each setting is compared ordinally and case-sensitively, and the first mismatch
            ' returns False. objInfo must not be Nothing, and no setting on this object may be
            ' Nothing. All settings start as empty text, so two new objects are equal.
            With objInfo
                'オブジェクトのカラーで印刷設定と、自身のカラーで印刷設定が異なっていた場合Falseを返す
                If Not Me.ColorPrint.Equals(.ColorPrint) Then Return False

                'オブジェクトのページオーダー設定と、自身のページオーダー設定が異なっていた場合Falseを返す
                If Not Me.PageOrder.Equals(.PageOrder) Then Return False

                'オブジェクトのPSエラーを印刷設定と、自身のPSエラーを印刷設定が異なっていた場合Falseを返す
                If Not Me.PsErrorPrint.Equals(.PsErrorPrint) Then Return False

                'オブジェクトの印刷の際はカバーページをつける設定と、自身の印刷の際はカバーページをつける設定が異なっていた場合Falseを返す
                If Not Me.PrintCoverPage.Equals(.PrintCoverPage) Then Return False

                'オブジェクトの不明なフォント名はCourierに置き換える設定と、
                '自身の不明なフォント名はCourierに置き換える設定が異なっていた場合Falseを返す
                If Not Me.CourierSubstitution.Equals(.CourierSubstitution) Then Return False
            End With

            ' Reached only when all five settings match.
            Return True

        End Function
#End Region

    End Class

End Namespace
