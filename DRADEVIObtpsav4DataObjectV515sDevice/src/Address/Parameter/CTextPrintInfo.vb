' Groups eight child option objects (stamp, numbering, date stamp, page stamp, watermark,
' tint-block watermark, overlay, header/footer stamp) into one XML-serializable record, and
' forwards Copy, Equals and a partial SetDefault to them. Each child is created with New at
' construction, so none is Nothing unless a setter stores Nothing. Copy and Equals visit all eight
' children in the same fixed order and rely on each child's own Copy and Equals. SetDefault
' reaches only four of them. The Imports lets XmlElement be written unqualified on Stamp.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' CTextPrintInfo
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CTextPrintInfo

#Region "private member"
        ''' <summary>
        ''' Every child is constructed eagerly, so Copy, Equals and SetDefault can call into it
        ''' without a Nothing check. Replacing one with Nothing through its setter makes those calls
        ''' throw NullReferenceException.
        ''' </summary>
        Private myStamp As New CStamp
        Private myNumbering As New CNumbering
        Private myDateStamp As New CDateStamp
        Private myPageStamp As New CPageStamp
        Private myWatermark As New CWatermark
        Private myTintBlockWatermark As New CTintBlockWatermark
        Private myOverlay As New COverlay
        Private myHeaderFooterStamp As New CHeaderFooterStamp

#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' The element name given here is the same as the property name, so the XML shape matches
        ''' what XmlSerializer would produce without the attribute.
        ''' </summary>
        <XmlElement(ElementName:="Stamp")> _
        Public Property Stamp() As CStamp
            Get
                Return myStamp
            End Get
            Set(ByVal value As CStamp)
                myStamp = value
            End Set
        End Property

        ''' <summary>Numbering</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Numbering() As CNumbering
            Get
                Return myNumbering
            End Get
            Set(ByVal value As CNumbering)
                myNumbering = value
            End Set
        End Property
        ''' <summary>DateStamp</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateStamp() As CDateStamp
            Get
                Return myDateStamp
            End Get
            Set(ByVal value As CDateStamp)
                myDateStamp = value
            End Set
        End Property
        ''' <summary>PageStamp</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PageStamp() As CPageStamp
            Get
                Return myPageStamp
            End Get
            Set(ByVal value As CPageStamp)
                myPageStamp = value
            End Set
        End Property
        ''' <summary>Watermark</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Watermark() As CWatermark
            Get
                Return myWatermark
            End Get
            Set(ByVal value As CWatermark)
                myWatermark = value
            End Set
        End Property
        ''' <summary>TintBlockWatermark</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TintBlockWatermark() As CTintBlockWatermark
            Get
                Return myTintBlockWatermark
            End Get
            Set(ByVal value As CTintBlockWatermark)
                myTintBlockWatermark = value
            End Set
        End Property
        ''' <summary>Overlay</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Overlay() As COverlay
            Get
                Return myOverlay
            End Get
            Set(ByVal value As COverlay)
                myOverlay = value
            End Set
        End Property

        ''' <summary>
        ''' HeaderFooterStamp プロパティを設定/取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="HeaderFooterStamp")> _
        Public Property HeaderFooterStamp() As CHeaderFooterStamp
            Get
                Return myHeaderFooterStamp
            End Get
            Set(ByVal value As CHeaderFooterStamp)
                myHeaderFooterStamp = value
            End Set
        End Property

#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTextPrintInfo
            ' Each child on the new object is set to the result of that child's Copy, not to the
            ' child itself. The order is Stamp, Numbering, DateStamp, PageStamp, Watermark,
            ' TintBlockWatermark, Overlay, HeaderFooterStamp.
            Dim myCTextPrintInfo As New CTextPrintInfo()
            With myCTextPrintInfo
                ' If Stamp was set to Nothing, this line throws and no partly built copy is
                ' returned.
                .Stamp = Stamp.Copy()
                .Numbering = Numbering.Copy()
                .DateStamp = DateStamp.Copy()
                .PageStamp = PageStamp.Copy()
                .Watermark = Watermark.Copy()
                .TintBlockWatermark = TintBlockWatermark.Copy()
                .Overlay = Overlay.Copy()
                .HeaderFooterStamp = HeaderFooterStamp.Copy()
            End With
            Return myCTextPrintInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTextPrintInfo) As Boolean
            ' Children are compared in the same order Copy uses, each by its own Equals, and the
            ' first False ends the check. objInfo must not be Nothing, since reading .Stamp from
            ' it throws NullReferenceException.
            With objInfo

                ' Stamp is checked first, so a difference there returns before any other child's
                ' Equals runs.
                If Stamp.Equals(.Stamp) = False Then
                    Return False
                End If

                If Numbering.Equals(.Numbering) = False Then
                    Return False
                End If

                If DateStamp.Equals(.DateStamp) = False Then
                    Return False
                End If

                If PageStamp.Equals(.PageStamp) = False Then
                    Return False
                End If

                If Watermark.Equals(.Watermark) = False Then
                    Return False
                End If

                If TintBlockWatermark.Equals(.TintBlockWatermark) = False Then
                    Return False
                End If

                If Overlay.Equals(.Overlay) = False Then
                    Return False
                End If

                If HeaderFooterStamp.Equals(.HeaderFooterStamp) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Resets DateStamp, PageStamp, Stamp and HeaderFooterStamp in that order through their own
        ''' SetDefault. Numbering, Watermark, TintBlockWatermark and Overlay keep whatever state
        ''' they hold.
        ''' </summary>
        Public Sub SetDefault()
            myDateStamp.SetDefault()
            myPageStamp.SetDefault()
            myStamp.SetDefault()
            myHeaderFooterStamp.SetDefault()
        End Sub
#End Region 'functions of method
#Region "private function"
#End Region 'private function
    End Class 'CTextPrintInfo
End Namespace
