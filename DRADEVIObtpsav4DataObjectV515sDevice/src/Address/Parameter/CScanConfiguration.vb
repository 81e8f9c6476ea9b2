' Holds the scan settings of one address-book program entry. It mixes nested setting objects with
' flags and modes stored as strings, so the XML serializer writes them as text. Most text flags
' have a Boolean twin marked XmlIgnore that converts either through CBool/CStr or through the
' private "On"/"Off" constants. Equals compares the CBool-style flags through those twins and the
' On/Off settings as raw text. Copy rebuilds the object through the properties and calls each
' nested object's Copy. SetDefault rewrites the fields in place and calls each nested object's
' SetDefault.
Namespace Address.Parameter
    ''' <summary>
    ''' Scan Configuration
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="ScanConfiguration")> _
    Public Class CScanConfiguration
        ''' <summary>
        ''' ä¸¡é¢
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Duplex_BothSide As Boolean = True
        ''' <summary>
        ''' ç‰‡é¢
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Duplex_OneSide As Boolean = False

        ''' <summary>
        ''' OutputPageModeã®å®šæ•°å®šç¾©[PerPage]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OutputPageMode_PerPage As String = "PerPage"
        ''' <summary>
        ''' OutputPageModeã®å®šæ•°å®šç¾©[AllPage]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OutputPageMode_AllPage As String = "AllPage"
        ''' <summary>
        ''' OutputPageModeã®å®šæ•°å®šç¾©[SeparationPage]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OutputPageMode_SeparationPage As String = "SeparationPage"

        ''' <summary>
        ''' ScanFaxTypeã®å®šæ•°å®šç¾©[Pdf]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanFaxType_Pdf As String = "Pdf"
        ''' <summary>
        ''' ScanTypeã®å®šæ•°å®šç¾©[Jpeg]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanType_Jpeg As String = "Jpeg"
        ''' <summary>
        ''' ScanTypeã®å®šæ•°å®šç¾©[CompactPdf]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanType_CompactPdf As String = "CompactPdf"
        ''' <summary>
        ''' ScanFaxTypeã®å®šæ•°å®šç¾©[FaxTiff]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const FaxIfaxType_Tiff As String = "Tiff"

        ''' <summary>
        ''' I-FaxTypeã®å®šæ•°å®šç¾©[Multi-Page Simple]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const IfaxType_TiffS As String = "TiffS"
        ''' <summary>
        ''' I-FaxTypeã®å®šæ•°å®šç¾©[Multi-Page Full-Color]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const IfaxType_TiffF As String = "TiffF"
        ''' <summary>
        ''' I-FaxTypeã®å®šæ•°å®šç¾©[Multi-Page JBIG]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const IfaxType_TiffJ As String = "TiffJ"

        ''' <summary>
        ''' ScanTypeã®å®šæ•°å®šç¾©[Xps]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanType_Xps As String = "Xps"

        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[ZFold]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_ZFold As String = "ZFold"
        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[LongOrigin]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_LongOrigin As String = "LongOrigin"
        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[MixedOrigin]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_MixedOrigin As String = "MixedOrigin"
        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[MixedSameWidth]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_MixedSameWidth As String = "MixedSameWidth"
        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[MixedDiffWidth]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_MixedDiffWidth As String = "MixedDiffWidth"
        ''' <summary>
        ''' SpecialOriginModeTypeã®å®šæ•°å®šç¾©[None]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SpacialOrigin_None As String = "None"

        ''' <summary>
        ''' PdfMergeTypeã®å®šæ•°å®šç¾©[Image]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PdfMergeType_Image As String = "Image"
        ''' <summary>
        ''' PdfMergeTypeã®å®šæ•°å®šç¾©[Character]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PdfMergeType_Character As String = "Character"

        ''' <summary>
        '''  ScanFaxTypeã®å®šæ•°å®šç¾©[CompactXps]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanFaxType_Compact_Xps As String = "CompactXps"

        ''' <summary>
        ''' OnOffã®å®šæ•°å®šç¾©[On]
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' OnOffã®å®šæ•°å®šç¾©[Off]
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' PDFA typeå®šæ•°å®šç¾©
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PdfAType_Pdf_A_1a As String = "Pdf_A_1a"

        ''' <summary>
        ''' PDFA typeå®šæ•°å®šç¾©
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PdfAType_Pdf_A_1b As String = "Pdf_A_1b"

        ''' <summary>
        ''' PDFA typeå®šæ•°å®šç¾©
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PdfAType_Pdf_A_Off As String = "Off"

        ''' <summary>
        '''  ScanFaxTypeã®å®šæ•°å®šç¾©[OfficeOpenXml]  
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanFaxType_OfficeOpenXml As String = "OfficeOpenXml"

        ''' <summary>
        '''  ScanFaxTypeã®å®šæ•°å®šç¾©[Docx]  
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanFaxType_Docx As String = "Docx"

        ''' <summary>
        '''  ScanFaxTypeã®å®šæ•°å®šç¾©[Xlsx]  
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ScanFaxType_Xlsx As String = "Xlsx"


#Region "Private variables"
        ''' <summary>
        ''' Nested settings are created with the instance, so a new object never starts with Nothing
        ''' here. Copy, Equals and SetDefault call members on them without a check.
        ''' </summary>
        Private myWithPrint As New CWithPrint
        ''' <summary>
        ''' With implicit conversion, the Boolean literal is stored as the text "False", which
        ''' matches what CStr(False) writes, so IsDuplexMode reads False until the value is changed.
        ''' </summary>
        Private myDuplexMode As String = False  'True:ä¸¡é¢ / False:ç‰‡é¢ / ç©ºæ–‡å­—:å‰²ã‚Šå½“ã¦ãªã—
        Private myCoverAndDuplex As String = False   'True:ã‚«ãƒãƒ¼ãƒšãƒ¼ã‚¸ãƒ¢ãƒ¼ãƒ‰ON / False:ã‚«ãƒãƒ¼ãƒšãƒ¼ã‚¸ãƒ¢ãƒ¼ãƒ‰OFF
        ''' <summary>
        ''' These flags start empty. Their Is* twins read an empty value as False. Of their string
        ''' getters, only Thick, NegPosReverse and NoImageAreaErase replace the empty text with
        ''' "false".
        ''' </summary>
        Private myDividedReading As String = ""
        Private myThick As String = ""
        ''' <summary>
        ''' Starts as the text "False". IsMirror passes this field straight to CBool with no empty
        ''' check, so the starting value keeps a new instance readable.
        ''' </summary>
        Private myMirror As String = False
        Private myNegPosReverse As String = ""
        Private myNoImageAreaErase As String = ""
        Private myDoneStamp As String = ""
        Private myOriginalOrientation As New COriginalOrientation
        Private myOriginalImage As New COriginalImage
        Private myOriginalSize As New COriginalSize
        ''' <summary>
        ''' Stays empty until SetDefault stores SpacialOrigin_None. A new instance and a defaulted
        ''' one therefore hold "" and "None", and Equals finds them different.
        ''' </summary>
        Private mySpecialOriginModeType As String = ""
        Private myResolution As New CResolution
        Private myFaxResolution As New CFaxResolution
        ''' <summary>
        ''' Pdf here matches the value SetDefault assigns, so both paths agree on the file format.
        ''' </summary>
        Private myFileFormat As String = ScanFaxType_Pdf
        Private myEncipherPdfSetting As New CEncipherPdfSetting
        Private myPdfMergeType As String = PdfMergeType_Image
        ''' <summary>
        ''' OutputPageMode and PageUnit get their starting values only from these initializers, and
        ''' SetDefault leaves them as they are.
        ''' </summary>
        Private myOutputPageMode As String = OutputPageMode_AllPage
        Private myPageUnit As String = "1"
        Private myZoom As New CZoom
        Private myOriginalErase As New COriginalErase
        Private myBind As New CBind
        Private myBookCopy As New CBookCopy
        ''' <summary>
        ''' On/Off settings hold the private COMMON_ON or COMMON_OFF text. Their Is* twins, where
        ''' present, treat only the exact text "On" as True.
        ''' </summary>
        Private myCatalogShot As String = COMMON_OFF
        Private mySmime As New CSmime
        Private mySearchablePdf As New CSearchablePdf
        Private myOutlinePdf As String = COMMON_OFF
        Private myPdf_A As String = COMMON_OFF
        Private myLinearizedPdf As String = COMMON_OFF
        Private myOfficeOpenXml As New COfficeOpenXml
        Private myWhitePaperRemoval As String = COMMON_OFF
        Private myDespeckleOriginMode As String = COMMON_OFF
        Private myThinPaperOriginMode As String = COMMON_OFF

#End Region

#Region "IntelliSense Properties"

        ''' <summary>
        ''' Withå°åˆ·è¨­å®š
        ''' </summary>
        Public Property WithPrint() As CWithPrint
            Get
                Return myWithPrint
            End Get
            Set(ByVal value As CWithPrint)
                myWithPrint = value
            End Set
        End Property
        ''' <summary>
        ''' ä¸¡é¢
        ''' </summary>
        Public Property DuplexMode() As String
            Get
                Return myDuplexMode
            End Get
            Set(ByVal value As String)
                myDuplexMode = value
            End Set
        End Property
        ''' <summary>
        ''' ã‚«ãƒãƒ¼ãƒšãƒ¼ã‚¸ãƒ¢ãƒ¼ãƒ‰
        ''' </summary>
        Public Property CoverAndDuplex() As String
            Get
                Return myCoverAndDuplex
            End Get
            Set(ByVal value As String)
                myCoverAndDuplex = value
            End Set
        End Property
        ''' <summary>
        ''' åˆ†å‰²read
        ''' </summary>
        Public Property DividedReading() As String
            Get
                Return myDividedReading
            End Get
            Set(ByVal value As String)
                myDividedReading = value
            End Set
        End Property
        ''' <summary>
        ''' åš ç´™
        ''' </summary>
        Public Property Thick() As String
            Get
                ' An empty or Nothing value reads back as the text "false", so the serializer and
                ' Copy see "false" rather than empty text. For example, copying a new instance
                ' stores "false" in the copy's myThick.
                If myThick Is Nothing OrElse myThick.Length = 0 Then
                    Return "false"
                End If
                Return myThick
            End Get
            Set(ByVal value As String)
                myThick = value
            End Set
        End Property
        ''' <summary>
        ''' åè»¢
        ''' </summary>
        Public Property Mirror() As String
            Get
                Return myMirror
            End Get
            Set(ByVal value As String)
                myMirror = value
            End Set
        End Property
        ''' <summary>
        ''' ãƒã‚¬ãƒã‚¸åè»¢
        ''' </summary>
        Public Property NegPosReverse() As String
            Get
                ' Same empty-to-"false" substitution as Thick, and it has the same effect on
                ' serialization and Copy.
                If myNegPosReverse Is Nothing OrElse myNegPosReverse.Length = 0 Then
                    Return "false"
                End If
                Return myNegPosReverse
            End Get
            Set(ByVal value As String)
                myNegPosReverse = value
            End Set
        End Property

        ''' <summary>
        ''' è‰²åè»¢
        ''' </summary>
        Public Property NoImageAreaErase() As String
            Get
                ' Same empty-to-"false" substitution as Thick; the raw field can still be empty
                ' while the property reports "false".
                If myNoImageAreaErase Is Nothing OrElse myNoImageAreaErase.Length = 0 Then
                    Return "false"
                End If
                Return myNoImageAreaErase
            End Get
            Set(ByVal value As String)
                myNoImageAreaErase = value
            End Set
        End Property

        ''' <summary>
        ''' å®Œäº†ã‚¹ã‚¿ãƒ³ãƒ—
        ''' </summary>
        Public Property DoneStamp() As String
            Get
                Return myDoneStamp
            End Get
            Set(ByVal value As String)
                myDoneStamp = value
            End Set
        End Property

        ''' <summary>
        ''' åŽŸç¨¿å‘ã[Original Orientation]
        ''' </summary>
        Public Property OriginalOrientation() As COriginalOrientation
            Get
                Return myOriginalOrientation
            End Get
            Set(ByVal value As COriginalOrientation)
                myOriginalOrientation = value
            End Set
        End Property


        ''' <summary>
        ''' åŽŸç¨¿ç¨®é¡ž
        ''' </summary>
        Public Property OriginalImage() As COriginalImage
            Get
                Return myOriginalImage
            End Get
            Set(ByVal value As COriginalImage)
                myOriginalImage = value
            End Set
        End Property

        ''' <summary>
        ''' åŽŸç¨¿ã‚µã‚¤ã‚º
        ''' </summary>
        Public Property OriginalSize() As COriginalSize
            Get
                Return myOriginalSize
            End Get
            Set(ByVal value As COriginalSize)
                myOriginalSize = value
            End Set
        End Property

        ''' <summary>
        ''' Special Origin Mode[Original Size only]
        ''' </summary>
        Public Property SpecialOriginModeType() As String
            Get
                Return mySpecialOriginModeType
            End Get
            Set(ByVal value As String)
                mySpecialOriginModeType = value
            End Set
        End Property

        ''' <summary>
        ''' ã‚¹ã‚­ãƒ£ãƒ³è§£åƒåº¦
        ''' </summary>
        Public Property Resolution() As CResolution
            Get
                Return myResolution
            End Get
            Set(ByVal value As CResolution)
                myResolution = value
            End Set
        End Property

        ''' <summary>
        ''' ãƒ•ã‚¡ãƒƒã‚¯ã‚¹è§£åƒåº¦
        ''' </summary>
        Public Property FaxResolution() As CFaxResolution
            Get
                Return myFaxResolution
            End Get
            Set(ByVal value As CFaxResolution)
                myFaxResolution = value
            End Set
        End Property

        ''' <summary>
        ''' ãƒ•ã‚¡ã‚¤ãƒ«å½¢å¼
        ''' </summary>
        Public Property FileFormat() As String
            Get
                Return myFileFormat
            End Get
            Set(ByVal value As String)
                myFileFormat = value
            End Set
        End Property

        ''' <summary>
        ''' æš—å·åŒ–Pdfè¨­å®š
        ''' </summary>
        Public Property EncipherPdfSetting() As CEncipherPdfSetting
            Get
                Return myEncipherPdfSetting
            End Get
            Set(ByVal value As CEncipherPdfSetting)
                myEncipherPdfSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ã¾ã¨ã‚Pdfè¨­å®šã‚¿ã‚¤ãƒ—
        ''' </summary>
        Public Property PdfMergeType() As String
            Get
                Return myPdfMergeType
            End Get
            Set(ByVal value As String)
                myPdfMergeType = value
            End Set
        End Property

        ''' <summary>
        ''' Takes any string unchecked; the OutputPageMode_* constants are the values the class
        ''' itself uses.
        ''' </summary>
        Public Property OutputPageMode() As String
            Get
                Return myOutputPageMode
            End Get
            Set(ByVal value As String)
                myOutputPageMode = value
            End Set
        End Property

        Public Property PageUnit() As String
            Get
                ' Text that starts as "1". Copy carries it over, but Equals and SetDefault do not
                ' read or reset it.
                Return myPageUnit
            End Get
            Set(ByVal value As String)
                myPageUnit = value
            End Set
        End Property

        ''' <summary>
        ''' ã‚ºãƒ¼ãƒ æ¯”çŽ‡
        ''' </summary>
        Public Property Zoom() As CZoom
            Get
                Return myZoom
            End Get
            Set(ByVal value As CZoom)
                myZoom = value
            End Set
        End Property

        ''' <summary>
        ''' åŽŸç¨¿æ¶ˆåŽ»
        ''' </summary>
        Public Property OriginalErase() As COriginalErase
            Get
                Return myOriginalErase
            End Get
            Set(ByVal value As COriginalErase)
                myOriginalErase = value
            End Set
        End Property

        ''' <summary>
        ''' Bind
        ''' </summary>
        Public Property Bind() As CBind
            Get
                Return myBind
            End Get
            Set(ByVal value As CBind)
                myBind = value
            End Set
        End Property

        ''' <summary>
        '''  Book Copy
        ''' </summary>
        Public Property BookCopy() As CBookCopy
            Get
                Return myBookCopy
            End Get
            Set(ByVal value As CBookCopy)
                myBookCopy = value
            End Set
        End Property

        ''' <summary>
        ''' Catalog Shot
        ''' </summary>
        Public Property CatalogShot() As String
            Get
                Return myCatalogShot
            End Get
            Set(ByVal value As String)
                myCatalogShot = value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Smime")> _
        Public Property Smime() As CSmime
            Get
                ' XmlElement fixes the serialized element name to "Smime".
                Return mySmime
            End Get
            Set(ByVal value As CSmime)
                mySmime = value
            End Set
        End Property

        ''' <summary>
        ''' Searchable Pdf
        ''' </summary>
        Public Property SearchablePdf() As CSearchablePdf
            Get
                Return mySearchablePdf
            End Get
            Set(ByVal value As CSearchablePdf)
                mySearchablePdf = value
            End Set
        End Property
        ''' <summary>
        ''' Outline Pdf
        ''' </summary>
        Public Property OutlinePdf() As String
            Get
                Return myOutlinePdf
            End Get
            Set(ByVal value As String)
                myOutlinePdf = value
            End Set
        End Property
        ''' <summary>
        ''' Pdf/Aè¨­å®š [Searchable Pdf setting]
        ''' </summary>
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(value As String)
                myPdf_A = value
            End Set
        End Property
        ''' <summary>
        ''' Linearized Pdf
        ''' </summary>
        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        ''' <summary>
        ''' Remove White Paper
        ''' </summary>
        Public Property WhitePaperRemoval() As String
            Get
                Return myWhitePaperRemoval
            End Get
            Set(ByVal value As String)
                myWhitePaperRemoval = value
            End Set
        End Property

        ''' <summary>
        ''' OfficeOpenXml
        ''' </summary>
        Public Property OfficeOpenXml() As COfficeOpenXml
            Get
                Return myOfficeOpenXml
            End Get
            Set(ByVal value As COfficeOpenXml)
                myOfficeOpenXml = value
            End Set
        End Property

        ''' <summary>
        ''' Despeckle
        ''' </summary>
        Public Property DespeckleOriginMode() As String
            Get
                Return myDespeckleOriginMode
            End Get
            Set(ByVal value As String)
                myDespeckleOriginMode = value
            End Set
        End Property

        ''' <summary>
        ''' Thin paper mode
        ''' </summary>
        Public Property ThinPaperOriginMode() As String
            Get
                Return myThinPaperOriginMode
            End Get
            Set(ByVal value As String)
                myThinPaperOriginMode = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' ã‚³ãƒ³ã‚¹ãƒˆãƒ©ã‚¯ã‚¿
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ã‚³ãƒ”ãƒ¼
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScanConfiguration
            ' The constructor already creates fresh nested objects; the assignments below replace
            ' them with copies of this object's nested settings.
            Dim ScanConfigInfo As New CScanConfiguration
            With ScanConfigInfo
                ' Every nested object here must be non-Nothing, because its Copy is called without
                ' a check.
                .WithPrint = Me.WithPrint.Copy
                ' Strings are assigned directly. Because strings are immutable, sharing them does
                ' not tie the two instances together.
                .DuplexMode = Me.DuplexMode
                .CoverAndDuplex = Me.CoverAndDuplex
                .DividedReading = Me.DividedReading
                ' This goes through the Thick getter, so an empty value reaches the copy as
                ' "false"; NegPosReverse and NoImageAreaErase behave the same way. IsThick reads
                ' False on both sides, so Equals still reports the copy as equal.
                .Thick = Me.Thick
                .Mirror = Me.Mirror
                .NegPosReverse = Me.NegPosReverse
                .NoImageAreaErase = Me.NoImageAreaErase
                .DoneStamp = Me.DoneStamp
                .OriginalOrientation = Me.OriginalOrientation.Copy
                .OriginalImage = Me.OriginalImage.Copy
                .OriginalSize = Me.OriginalSize.Copy
                ' Copied as-is, so an empty value stays empty here, unlike Thick.
                .SpecialOriginModeType = Me.SpecialOriginModeType
                .Resolution = Me.Resolution.Copy
                .FaxResolution = Me.FaxResolution.Copy
                .FileFormat = Me.FileFormat
                .EncipherPdfSetting = Me.EncipherPdfSetting.Copy
                .PdfMergeType = Me.PdfMergeType
                .OutputPageMode = Me.OutputPageMode
                .PageUnit = Me.PageUnit
                .Zoom = Me.Zoom.Copy
                .OriginalErase = Me.OriginalErase.Copy
                .Bind = Me.Bind.Copy
                .BookCopy = Me.BookCopy.Copy
                .CatalogShot = Me.CatalogShot
                .Smime = Me.Smime.Copy
                .SearchablePdf = Me.SearchablePdf.Copy
                .OutlinePdf = Me.OutlinePdf
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OfficeOpenXml = Me.OfficeOpenXml.Copy
                .WhitePaperRemoval = Me.WhitePaperRemoval
                .DespeckleOriginMode = Me.DespeckleOriginMode
                .ThinPaperOriginMode = Me.ThinPaperOriginMode
            End With
            Return ScanConfigInfo
        End Function

        ''' <summary>
        ''' Is Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScanConfiguration) As Boolean
            ' objInfo must not be Nothing, because the With block dereferences it on the first
            ' check.
            With objInfo
                ' Nested objects are compared with their own Equals, and the first difference ends
                ' the method with False.
                If Me.WithPrint.Equals(.WithPrint) = False Then Return False
                ' Flags are compared as Booleans, so text that differs only in spelling compares
                ' equal: "True" against "true", or "" against "False" for Thick through IsThick. A
                ' flag whose twin has no empty check must hold text CBool accepts, or this line
                ' throws.
                If Me.IsDuplexMode.Equals(.IsDuplexMode) = False Then Return False
                If Me.IsCoverAndDuplex.Equals(.IsCoverAndDuplex) = False Then Return False
                If Me.IsDividedReading.Equals(.IsDividedReading) = False Then Return False
                If Me.IsThick.Equals(.IsThick) = False Then Return False
                If Me.IsMirror.Equals(.IsMirror) = False Then Return False
                If Me.IsNegPosReverse.Equals(.IsNegPosReverse) = False Then Return False
                If Me.IsNoImageAreaErase.Equals(.IsNoImageAreaErase) = False Then Return False
                If Me.IsDoneStamp.Equals(.IsDoneStamp) = False Then Return False
                If Me.OriginalOrientation.Equals(.OriginalOrientation) = False Then Return False
                If Me.OriginalImage.Equals(.OriginalImage) = False Then Return False
                If Me.OriginalSize.Equals(.OriginalSize) = False Then Return False
                ' Strings are compared ordinally and case-sensitively, and this object's value
                ' must not be Nothing. For example, "None" against "" (a defaulted instance
                ' against a new one) is unequal.
                If Me.SpecialOriginModeType.Equals(.SpecialOriginModeType) = False Then Return False
                If Me.Resolution.Equals(.Resolution) = False Then Return False
                If Me.FaxResolution.Equals(.FaxResolution) = False Then Return False
                If Me.FileFormat.Equals(.FileFormat) = False Then Return False
                If EncipherPdfSetting.Equals(.EncipherPdfSetting) = False Then Return False
                If Me.PdfMergeType.Equals(.PdfMergeType) = False Then Return False
                If Me.Zoom.Equals(.Zoom) = False Then Return False
                If Me.OriginalErase.Equals(.OriginalErase) = False Then Return False
                If Me.Bind.Equals(.Bind) = False Then Return False
                If Me.BookCopy.Equals(.BookCopy) = False Then Return False
                ' Unlike the flags above, On/Off settings are compared as raw text. "Off" and an
                ' empty value therefore differ here, even though IsOutlinePdf reads False for
                ' both.
                If Me.CatalogShot.Equals(.CatalogShot) = False Then Return False
                If Me.Smime.Equals(.Smime) = False Then Return False
                If Me.SearchablePdf.Equals(.SearchablePdf) = False Then Return False
                If Me.OutlinePdf.Equals(.OutlinePdf) = False Then Return False
                If Me.Pdf_A.Equals(.Pdf_A) = False Then Return False
                If Me.LinearizedPdf.Equals(.LinearizedPdf) = False Then Return False
                If Me.OfficeOpenXml.Equals(.OfficeOpenXml) = False Then Return False
                If Me.WhitePaperRemoval.Equals(.WhitePaperRemoval) = False Then Return False
                If Me.DespeckleOriginMode.Equals(.DespeckleOriginMode) = False Then Return False
                If Me.ThinPaperOriginMode.Equals(.ThinPaperOriginMode) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' ãƒ‡ãƒ•ã‚©ãƒ«ãƒˆå€¤ã‚’è¨­å®šã™ã‚‹(DataObject4.0用)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' The Boolean literals are stored as the text "False". As a result, myDividedReading,
            ' myThick, myNegPosReverse, myNoImageAreaErase and myDoneStamp change from "" to
            ' "False", their string getters return "False", and every CBool-based twin reads
            ' False.
            myDuplexMode = False
            myCoverAndDuplex = False
            myDividedReading = False
            myThick = False
            myMirror = False
            myNegPosReverse = False
            myNoImageAreaErase = False
            myDoneStamp = False
            ' Nested objects are reset in place through their own SetDefault, so references
            ' obtained earlier see the new values.
            myOriginalOrientation.SetDefault()
            myOriginalImage.SetDefault()
            myOriginalSize.SetDefault()
            ' Stores "None", whereas a new instance holds "" in this field.
            mySpecialOriginModeType = SpacialOrigin_None
            myResolution.SetDefault()
            myFaxResolution.SetDefault()
            myFileFormat = ScanFaxType_Pdf
            myZoom.SetDefault()
            myOriginalErase.SetDefault()
            myBind.SetDefault()
            myBookCopy.SetDefault()
            ' On/Off settings go back to "Off", so each of their Is* twins, where present, reads
            ' False.
            myCatalogShot = COMMON_OFF
            myPdfMergeType = PdfMergeType_Image
            mySearchablePdf.SetDefault()
            myOutlinePdf = COMMON_OFF
            myPdf_A = COMMON_OFF
            myLinearizedPdf = COMMON_OFF
            myWhitePaperRemoval = COMMON_OFF
            myDespeckleOriginMode = COMMON_OFF
            myThinPaperOriginMode = COMMON_OFF
        End Sub

#Region "IntelliSense Properties 2"

        ''' <summary>
        ''' Duplex
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDuplexMode() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where
                ' non-zero is True. Empty or other text raises InvalidCastException, because
                ' unlike IsThick this getter has no empty check.
                Return CBool(myDuplexMode)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", and the DuplexMode string property then
                ' serializes that text.
                myDuplexMode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Cover and Duplex
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCoverAndDuplex() As Boolean
            Get
                ' Same CBool conversion as IsDuplexMode; the "False" field default keeps a new
                ' instance readable.
                Return CBool(myCoverAndDuplex)
            End Get
            Set(ByVal value As Boolean)
                myCoverAndDuplex = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' åš ç´™
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsThick() As Boolean
            Get
                ' An empty or Nothing value reads as False instead of reaching CBool, which would
                ' throw on empty text.
                If myThick Is Nothing OrElse myThick.Length = 0 Then
                    Return False
                End If
                Return CBool(myThick)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", so the Thick getter's "false" substitution stops
                ' applying once this is set.
                myThick = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' ãƒã‚¬ãƒã‚¸åè»¢
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNegPosReverse() As Boolean
            Get
                ' Same empty guard as IsThick, so a new instance with "" reads False.
                If myNegPosReverse Is Nothing OrElse myNegPosReverse.Length = 0 Then
                    Return False
                End If
                Return CBool(myNegPosReverse)
            End Get
            Set(ByVal value As Boolean)
                myNegPosReverse = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' è‰²åè»¢
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoImageAreaErase() As Boolean
            Get
                ' Same empty guard as IsThick; any text that is not empty must be something CBool
                ' accepts.
                If myNoImageAreaErase Is Nothing OrElse myNoImageAreaErase.Length = 0 Then
                    Return False
                End If
                Return CBool(myNoImageAreaErase)
            End Get
            Set(ByVal value As Boolean)
                myNoImageAreaErase = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' åˆ†å‰²read
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDividedReading() As Boolean
            Get
                ' Empty reads as False, while the DividedReading string getter returns the empty
                ' text unchanged.
                If myDividedReading Is Nothing OrElse myDividedReading.Length = 0 Then Return False

                Return CBool(myDividedReading)
            End Get
            Set(ByVal value As Boolean)
                ' From here on, DividedReading serializes "True" or "False" instead of empty text.
                myDividedReading = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' å®Œäº†ã‚¹ã‚¿ãƒ³ãƒ—
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDoneStamp() As Boolean
            Get
                ' Empty reads as False. Unlike the Thick getter, the DoneStamp string getter
                ' returns the empty text unchanged.
                If myDoneStamp Is Nothing OrElse myDoneStamp.Length = 0 Then Return False

                Return CBool(myDoneStamp)
            End Get
            Set(ByVal value As Boolean)
                myDoneStamp = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' åè»¢ [Original Imageã®è¨­å®šã«å¿œã˜ã¦ãƒ‡ãƒ•ã‚£ã‚«ãƒ«ãƒ€ã®æ•°å€¤ãŒå¤§ãã„å ´åˆãƒ‡ãƒ•ã‚©ã‚’åè»¢ã«ã™ã‚‹]
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMirror() As Boolean
            Get
                ' No empty check here: the field's "False" default keeps a new instance readable,
                ' but an empty value stored through Mirror would make CBool throw.
                Return CBool(myMirror)
            End Get
            Set(ByVal value As Boolean)
                myMirror = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Outline Pdf
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOutlinePdf() As Boolean
            Get
                ' Nothing or empty reads as False without changing the field, unlike
                ' IsLinearizedPdf and the twins that follow it.
                If myOutlinePdf Is Nothing OrElse myOutlinePdf.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" counts as True; "on", "True" or any other value reads
                ' as False.
                If myOutlinePdf.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the On/Off constants, never "True" or "False", so the text form keeps the
                ' On/Off vocabulary that Equals compares.
                If value Then
                    myOutlinePdf = COMMON_ON
                Else
                    myOutlinePdf = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Converts a string value obtained from the object data with a specific value
        ''' </summary>
        ''' <remarks>
        ''' This property converts the "On" value obtained from the object data with a specific value.
        ''' </remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Reading this property can change the object: Nothing or empty text is replaced
                ' by "Off" in the field. LinearizedPdf then returns "Off", and a later raw-text
                ' Equals sees "Off" instead of "".
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = COMMON_OFF
                End If
                If myLinearizedPdf.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Any Boolean write replaces an earlier empty or unknown value with exactly "On"
                ' or "Off".
                If value Then
                    myLinearizedPdf = COMMON_ON
                Else
                    myLinearizedPdf = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Remove White Paper
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWhitePaperRemoval() As Boolean
            Get
                ' Same read side effect as IsLinearizedPdf: empty text becomes "Off" in the field
                ' before the comparison.
                If String.IsNullOrEmpty(myWhitePaperRemoval) Then
                    myWhitePaperRemoval = COMMON_OFF
                End If
                ' Ordinal and case-sensitive comparison, so only "On" yields True.
                If myWhitePaperRemoval.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myWhitePaperRemoval = COMMON_ON
                Else
                    myWhitePaperRemoval = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Despeckle
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDespeckleOriginMode() As Boolean
            Get
                ' Same read side effect as IsLinearizedPdf: reading normalizes an empty field to
                ' "Off".
                If String.IsNullOrEmpty(myDespeckleOriginMode) Then
                    myDespeckleOriginMode = COMMON_OFF
                End If
                If myDespeckleOriginMode.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDespeckleOriginMode = COMMON_ON
                Else
                    myDespeckleOriginMode = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Thin paper mode
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsThinPaperOriginMode() As Boolean
            Get
                ' Same read side effect as IsLinearizedPdf: empty text is stored back as "Off", so
                ' WhitePaperRemoval-style raw comparisons see "Off" afterwards.
                If String.IsNullOrEmpty(myThinPaperOriginMode) Then
                    myThinPaperOriginMode = COMMON_OFF
                End If
                If myThinPaperOriginMode.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", matching the values SetDefault and the field
                ' initializer use.
                If value Then
                    myThinPaperOriginMode = COMMON_ON
                Else
                    myThinPaperOriginMode = COMMON_OFF
                End If
            End Set
        End Property

#End Region


    End Class
End Namespace
