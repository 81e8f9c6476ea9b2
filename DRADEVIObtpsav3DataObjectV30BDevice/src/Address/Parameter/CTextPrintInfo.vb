' Groups eight print-decoration settings into one XML-serializable object: stamp, numbering, date
' stamp, page stamp, watermark, tint-block watermark, overlay and header/footer stamp. The
' constructor creates every child, so the other members can use them without checks. Copy and
' Equals each walk the eight children in the same order and hand the work to each child's own Copy
' and Equals. SetDefault delegates to four of the children only. A child replaced with Nothing
' through a setter makes Copy, Equals or SetDefault fail on that child.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter

Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CTextPrintInfo

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myStamp As CStamp

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property Stamp() As CStamp
            Get
                Return Me.myStamp
            End Get
            Set(ByVal value As CStamp)
                ' The setter stores the given instance itself, so the caller and this object then
                ' share it; use Copy when an independent value is needed.
                Me.myStamp = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myNumbering As CNumbering

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property Numbering() As CNumbering
            Get
                Return Me.myNumbering
            End Get
            Set(ByVal value As CNumbering)
                Me.myNumbering = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myDateStamp As CDateStamp

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property DateStamp() As CDateStamp
            Get
                Return Me.myDateStamp
            End Get
            Set(ByVal value As CDateStamp)
                Me.myDateStamp = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myPageStamp As CPageStamp

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property PageStamp() As CPageStamp
            Get
                Return Me.myPageStamp
            End Get
            Set(ByVal value As CPageStamp)
                Me.myPageStamp = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myWatermark As CWatermark

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property Watermark() As CWatermark
            Get
                Return Me.myWatermark
            End Get
            Set(ByVal value As CWatermark)
                Me.myWatermark = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myTintBlockWatermark As CTintBlockWatermark

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property TintBlockWatermark() As CTintBlockWatermark
            Get
                Return Me.myTintBlockWatermark
            End Get
            Set(ByVal value As CTintBlockWatermark)
                Me.myTintBlockWatermark = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myOverlay As COverlay

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property Overlay() As COverlay
            Get
                Return Me.myOverlay
            End Get
            Set(ByVal value As COverlay)
                Me.myOverlay = value
            End Set
        End Property


        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myHeaderFooterStamp As CHeaderFooterStamp

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property HeaderFooterStamp() As CHeaderFooterStamp
            Get
                Return Me.myHeaderFooterStamp
            End Get
            Set(ByVal value As CHeaderFooterStamp)
                Me.myHeaderFooterStamp = value
            End Set
        End Property

        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every child is built here because Copy, Equals and SetDefault call into them
            ' unconditionally. XmlSerializer also needs this public parameterless constructor, and
            ' child elements absent from the input leave these instances in place.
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
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTextPrintInfo
            ' The new instance's constructor makes eight fresh children. The With block below then
            ' replaces each of them with whatever the matching child of this object returns from
            ' its Copy.
            Dim ObjCopy As New CTextPrintInfo

            With ObjCopy
                .Stamp = Me.Stamp.Copy
                .Numbering = Me.Numbering.Copy
                .DateStamp = Me.DateStamp.Copy
                .PageStamp = Me.PageStamp.Copy
                .Watermark = Me.Watermark.Copy
                .TintBlockWatermark = Me.TintBlockWatermark.Copy
                .Overlay = Me.Overlay.Copy
                .HeaderFooterStamp = Me.HeaderFooterStamp.Copy
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTextPrintInfo) As Boolean
            ' objInfo must not be Nothing. Each child comparison is delegated to that child's
            ' typed Equals overload, so the result is only as deep as those overloads compare.
            With objInfo
                ' For example, if only Watermark differs, the first four checks pass and the fifth
                ' returns False without reading TintBlockWatermark, Overlay or HeaderFooterStamp.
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

                ' True means all eight children reported equal; the order of the checks only
                ' decides how early a mismatch returns.
                Return True

            End With
        End Function

        ''' <summary>
        ''' 初期化 (DateStamp, PageStamp, Stamp, HeaderFooterStamp)
        ''' </summary>
        Public Sub SetDefault()
            ' Only DateStamp, PageStamp, Stamp and HeaderFooterStamp are reset, working on the
            ' same instances the properties return. Numbering, Watermark, TintBlockWatermark and
            ' Overlay keep their current values.
            myDateStamp.SetDefault()
            myPageStamp.SetDefault()
            myStamp.SetDefault()
            myHeaderFooterStamp.SetDefault()
        End Sub
    End Class
End Namespace
