' Groups eight child setting objects into one unit that XmlSerializer writes under the type name
' TextPrintInfo. Stamp and HeaderFooterStamp carry XmlElement attributes that give their elements
' the property's own name, the same name the other six get by default. The constructor creates
' every child, and the methods delegate to the children. Copy fills a new instance with one Copy
' per child, Equals asks each child's Equals in a fixed order and stops at the first mismatch, and
' SetDefault resets a subset through each child's own SetDefault. The setters store whole children
' by reference, so an assigned object stays shared with whoever passed it in.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' TextPrintInfo
    ''' </summary>
    <XmlType(TypeName:="TextPrintInfo")> _
    Public Class CTextPrintInfo

#Region "フィールド"
        ''' <summary>
        ''' All eight children are created in the constructor. Copy and Equals rely on none of them
        ''' being Nothing.
        ''' </summary>
        Private myStamp As CStamp
        Private myNumbering As CNumbering
        Private myDateStamp As CDateStamp
        Private myPageStamp As CPageStamp
        Private myWatermark As CWatermark
        Private myTintBlockWatermark As CTintBlockWatermark
        Private myOverlay As COverlay
        Private myHeaderFooterStamp As CHeaderFooterStamp
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Stamp
        ''' </summary>
        <XmlElement("Stamp")> _
        Public Property Stamp() As CStamp
            Get
                Return myStamp
            End Get
            Set(ByVal Value As CStamp)
                ' The setter keeps the reference as given and also accepts Nothing. A Nothing
                ' child makes Copy, Equals and, for the four children it resets, SetDefault throw
                ' when they reach that child.
                myStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' Numbering
        ''' </summary>
        Public Property Numbering() As CNumbering
            Get
                Return myNumbering
            End Get
            Set(ByVal Value As CNumbering)
                myNumbering = Value
            End Set
        End Property

        ''' <summary>
        ''' DateStamp
        ''' </summary>
        Public Property DateStamp() As CDateStamp
            Get
                Return myDateStamp
            End Get
            Set(ByVal Value As CDateStamp)
                myDateStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' PageStamp
        ''' </summary>
        Public Property PageStamp() As CPageStamp
            Get
                Return myPageStamp
            End Get
            Set(ByVal Value As CPageStamp)
                myPageStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' Watermark
        ''' </summary>
        Public Property Watermark() As CWatermark
            Get
                Return myWatermark
            End Get
            Set(ByVal Value As CWatermark)
                myWatermark = Value
            End Set
        End Property

        ''' <summary>
        ''' TintBlockWatermark
        ''' </summary>
        Public Property TintBlockWatermark() As CTintBlockWatermark
            Get
                Return myTintBlockWatermark
            End Get
            Set(ByVal Value As CTintBlockWatermark)
                myTintBlockWatermark = Value
            End Set
        End Property

        ''' <summary>
        ''' Overlay
        ''' </summary>
        Public Property Overlay() As COverlay
            Get
                Return myOverlay
            End Get
            Set(ByVal Value As COverlay)
                myOverlay = Value
            End Set
        End Property

        ''' <summary>
        ''' HeaderFooterStamp
        ''' </summary>
        <XmlElement("HeaderFooterStamp")> _
        Public Property HeaderFooterStamp() As CHeaderFooterStamp
            Get
                Return myHeaderFooterStamp
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                myHeaderFooterStamp = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' XmlSerializer runs this constructor before it reads elements, so a child whose
            ' element is absent from the XML keeps the instance created here.
            myStamp = New CStamp
            myNumbering = New CNumbering
            myDateStamp = New CDateStamp
            myPageStamp = New CPageStamp
            myWatermark = New CWatermark
            myTintBlockWatermark = New CTintBlockWatermark
            myOverlay = New COverlay
            myHeaderFooterStamp = New CHeaderFooterStamp
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CTextPrintInfo
            ' New runs the constructor, which builds eight children that the With block then
            ' replaces with copies.
            Dim objCopy As New CTextPrintInfo

            With objCopy
                ' Each child is copied through its own Copy, so one instance never shares a child
                ' object with another.
                .Stamp = Me.Stamp.Copy
                .Numbering = Me.Numbering.Copy
                .DateStamp = Me.DateStamp.Copy
                .PageStamp = Me.PageStamp.Copy
                .Watermark = Me.Watermark.Copy
                .TintBlockWatermark = Me.TintBlockWatermark.Copy
                .Overlay = Me.Overlay.Copy
                .HeaderFooterStamp = Me.HeaderFooterStamp.Copy
            End With

            ' The result shares no child object with this instance, and Equals between the two
            ' returns True as long as each child's Equals accepts that child's own Copy.
            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTextPrintInfo) As Boolean
            ' objInfo must not be Nothing, because its properties are read at once. Each check
            ' hands the other instance's child to this instance's child, so the outcome depends on
            ' each child's own Equals.
            With objInfo
                If Not Me.Stamp.Equals(.Stamp) Then Return False
                ' Checks stop at the first difference. If Stamp matches but Numbering does not,
                ' False returns here and the last six children are never compared.
                If Not Me.Numbering.Equals(.Numbering) Then Return False
                If Not Me.DateStamp.Equals(.DateStamp) Then Return False
                If Not Me.PageStamp.Equals(.PageStamp) Then Return False
                If Not Me.Watermark.Equals(.Watermark) Then Return False
                If Not Me.TintBlockWatermark.Equals(.TintBlockWatermark) Then Return False
                If Not Me.Overlay.Equals(.Overlay) Then Return False
                If Not Me.HeaderFooterStamp.Equals(.HeaderFooterStamp) Then Return False
            End With

            ' Reached only after all eight children have reported equal.
            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する(移行の用)
        ''' </summary>
        ''' <remarks>
        ''' 1.Ver8.0.0までは日付スタンプ位置がNumberingの後としていたため、オブジェクト変更リストを利用しての移行を行った。
        ''' 2.Ver8.1.0でTextPrintInfo削除。ただし6x0新規対応でAddPage後に為アップグレード対象機種が出てきたためTextPrintInfoをSetDefault移行によりサポートする
        ''' </remarks>
        Public Sub SetDefault()
            ' Only these four children are reset. Numbering, Watermark, TintBlockWatermark and
            ' Overlay keep their current values.
            myDateStamp.SetDefault()
            ' These calls go through the fields, which hold the same objects the properties
            ' return, so a child assigned through a setter is the one that gets reset.
            myPageStamp.SetDefault()
            myStamp.SetDefault()
            myHeaderFooterStamp.SetDefault()
        End Sub
#End Region

    End Class
End Namespace
