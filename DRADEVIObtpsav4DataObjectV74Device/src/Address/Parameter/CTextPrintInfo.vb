Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' テキスト印字情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TextPrintInfo")> _
    Public Class CTextPrintInfo

        '<!-- メンバ変数 -->
        Private myStamp As CStamp
        Private myNumbering As CNumbering
        Private myDateStamp As CDateStamp
        Private myPageStamp As CPageStamp
        Private myWatermark As CWatermark
        Private myTintBlockWatermark As CTintBlockWatermark
        Private myOverlay As COverlay
        Private myHeaderFooterStamp As CHeaderFooterStamp


        ''' <summary>
        ''' Stampタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Stamp")> _
        Public Property Stamp() As CStamp
            Get
                Return myStamp
            End Get
            Set(ByVal Value As CStamp)
                myStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' Numberingタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Numbering() As CNumbering
            Get
                Return myNumbering
            End Get
            Set(ByVal Value As CNumbering)
                myNumbering = Value
            End Set
        End Property

        ''' <summary>
        ''' DateStampタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateStamp() As CDateStamp
            Get
                Return myDateStamp
            End Get
            Set(ByVal Value As CDateStamp)
                myDateStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' PageStampタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PageStamp() As CPageStamp
            Get
                Return myPageStamp
            End Get
            Set(ByVal Value As CPageStamp)
                myPageStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' Watermarkタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Watermark() As CWatermark
            Get
                Return myWatermark
            End Get
            Set(ByVal Value As CWatermark)
                myWatermark = Value
            End Set
        End Property

        ''' <summary>
        ''' TintBlockWatermarkタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TintBlockWatermark() As CTintBlockWatermark
            Get
                Return myTintBlockWatermark
            End Get
            Set(ByVal Value As CTintBlockWatermark)
                myTintBlockWatermark = Value
            End Set
        End Property

        ''' <summary>
        ''' Overlayタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Overlay() As COverlay
            Get
                Return myOverlay
            End Get
            Set(ByVal Value As COverlay)
                myOverlay = Value
            End Set
        End Property

        ''' <summary>
        ''' Header/Footer/Stampタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="HeaderFooterStamp")> _
        Public Property HeaderFooterStamp() As CHeaderFooterStamp
            Get
                Return myHeaderFooterStamp
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                myHeaderFooterStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every part is created here because Copy, Equals and SetDefault call into each one
            ' without a null check. Assigning Nothing to any of these properties makes those calls
            ' throw NullReferenceException.
            myStamp = New CStamp
            myNumbering = New CNumbering
            myDateStamp = New CDateStamp
            myPageStamp = New CPageStamp
            myWatermark = New CWatermark
            myTintBlockWatermark = New CTintBlockWatermark
            myOverlay = New COverlay
            myHeaderFooterStamp = New CHeaderFooterStamp
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTextPrintInfo

            Dim objInfo As New CTextPrintInfo

            With objInfo

                ' Each part is replaced by the result of its own Copy rather than by the
                ' original's reference. All eight parts are copied, although SetDefault resets
                ' only four.
                .Stamp = Me.Stamp.Copy
                .Numbering = Me.Numbering.Copy
                .DateStamp = Me.DateStamp.Copy
                .PageStamp = Me.PageStamp.Copy
                .Watermark = Me.Watermark.Copy
                .TintBlockWatermark = Me.TintBlockWatermark.Copy
                .Overlay = Me.Overlay.Copy
                .HeaderFooterStamp = Me.HeaderFooterStamp.Copy

            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTextPrintInfo) As Boolean

            With objInfo

                ' Parts are compared in declaration order, and the first mismatch returns False.
                ' Each part's own Equals decides what counts as equal.
                If Not Me.Stamp.Equals(.Stamp) Then
                    Return False
                End If

                If Not Me.Numbering.Equals(.Numbering) Then
                    Return False
                End If

                If Not Me.DateStamp.Equals(.DateStamp) Then
                    Return False
                End If

                If Not Me.PageStamp.Equals(.PageStamp) Then
                    Return False
                End If

                If Not Me.Watermark.Equals(.Watermark) Then
                    Return False
                End If

                If Not Me.TintBlockWatermark.Equals(.TintBlockWatermark) Then
                    Return False
                End If

                If Not Me.Overlay.Equals(.Overlay) Then
                    Return False
                End If

                If Not Me.HeaderFooterStamp.Equals(.HeaderFooterStamp) Then
                    Return False
                End If

            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Only these four parts are reset; Numbering, Watermark, TintBlockWatermark and
            ' Overlay keep whatever they hold. The existing objects are reset rather than
            ' replaced.
            myDateStamp.SetDefault()
            myPageStamp.SetDefault()
            myStamp.SetDefault()
            myHeaderFooterStamp.SetDefault()
        End Sub
    End Class
End Namespace
