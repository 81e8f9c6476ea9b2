' Holds the scanner glass and document feeder settings: three string choices for border erase and
' shift correction, plus one nested erase-width object. Copy and Equals cover the same four
' members. The nested CAutoErase goes through its own Copy and Equals, while the strings are
' handled directly. No Boolean views or constants are defined here, so the strings carry whatever
' the caller or the XML stores.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 原稿台設定(スキャナー設定)用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CScannerImageArea

#Region "Fields"

        'ドキュメントフィーダー原稿サイズ自動判別時の周辺消去[選択値]
        Private myAutoOuterErase As String = ""
        '原稿サイズ自動判別時の消し幅[複合オブジェクト]
        Private myAutoErase As New Parameter.CAutoErase
        '原稿台原稿の原稿ずれ補正[選択値]
        Private myRepeatAdjust As String = ""
        'ドキュメントフィーダー原稿の周辺消去[選択値]
        Private myAdfOuterErase As String = ""

#End Region

#Region "Prototype"

        ''' <summary>
        ''' ドキュメントフィーダー原稿サイズ自動判別時の周辺消去[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                ' The string setters store any value unchecked. The empty-string field default
                ' stays until a caller or deserialization sets something else.
                myAutoOuterErase = Value
            End Set
        End Property

        ''' <summary>
        ''' 原稿サイズ自動判別時の消し幅[複合オブジェクト]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As Parameter.CAutoErase)
                myAutoErase = Value
            End Set
        End Property

        ''' <summary>
        ''' 原稿台原稿の原稿ずれ補正[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property

        ''' <summary>
        ''' ドキュメントフィーダー原稿の周辺消去[選択値]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property


#End Region

#Region "Function"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Do Nothing
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CScannerImageAreaのコピーオブジェクト</returns>
        ''' <remarks>CScannerImageAreaのコピーオブジェクトを生成</remarks>
        Public Function Copy() As CScannerImageArea
            ' Copy builds a new instance, takes CAutoErase through its own Copy and assigns the
            ' three strings directly because .NET strings are immutable. An AutoErase of Nothing
            ' makes Copy throw.
            Dim objCopy As New CScannerImageArea
            With objCopy
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">CScannerImageAreaオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks>CScannerImageAreaオブジェクト同士の内容を比較</remarks>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo must not be Nothing. Because the strings start empty rather than Nothing, a
            ' new instance compares without error, but setting any string to Nothing makes Equals
            ' throw. Strings are compared ordinally and the first mismatch returns False, so an
            ' empty default against "Off" is unequal.
            With objInfo
                'ドキュメントフィーダー原稿サイズ自動判別時の周辺消去[選択値]の比較
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                '原稿サイズ自動判別時の消し幅[複合オブジェクト]の比較
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                '原稿台原稿の原稿ずれ補正[選択値]の比較
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                'ドキュメントフィーダー原稿の周辺消去[選択値]の比較
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False

            End With
            '全項目が一致する場合はTrueを戻す
            Return True
        End Function

#End Region

    End Class

End Namespace
