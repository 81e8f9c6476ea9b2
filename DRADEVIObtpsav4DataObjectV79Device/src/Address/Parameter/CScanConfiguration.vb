' Holds a set of document scanning and output options as one XML-serializable object, mixing plain
' text options, nested option objects and on/off flags. Most flags are stored as strings so they
' serialize as text. XmlIgnore'd Is* properties give Boolean views of them: some parse the text
' with CBool, others compare it with On and Off. The constructor creates every nested object and
' gives each field a starting value, which Copy, Equals and SetDefault rely on, since they call
' into nested objects and string fields without null checks. SetDefault resets to a state that
' differs from a freshly constructed one in a few fields.
Imports System.Xml.Serialization

Namespace Address.Parameter
''' <summary>
''' XmlSerializer uses this namespace for the type's XML, so changing it changes the names that
''' existing XML must match.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV79.Device.Address.Parameter")> _
Public Class CScanConfiguration

    ''' <summary>
    ''' Flag fields such as myDuplexMode hold text like True, False, On or Off so the XML carries
    ''' strings, and the Is* properties below turn that text into Boolean. Copy, Equals and
    ''' SetDefault need the nested C* fields to be non-null.
    ''' </summary>
    Dim myWithPrint As CWithPrint
    Dim myDuplexMode As String
    Dim myCoverAndDuplex As String
    Dim myDividedReading As String
    Dim myThick As String
    Dim myMirror As String
    Dim myNegPosReverse As String
    Dim myNoImageAreaErase As String
    Dim myDoneStamp As String
    Dim myOriginalOrientation As COriginalOrientation
    Dim myOriginalImage As COriginalImage
    Dim myOriginalSize As COriginalSize
    Dim mySpecialOriginModeType As String
    Dim myResolution As CResolution
    Dim myFaxResolution As CFaxResolution
    Dim myFileFormat As String
    Dim myEncipherPdfSetting As CEncipherPdfSetting
    Dim myPdfMergeType As String
    Dim myOutputPageMode As String
    Dim myZoom As CZoom
    Dim myOriginalErase As COriginalErase
    Dim myBind As CBind
    Dim myBookCopy As CBookCopy
    Dim myCatalogShot As String
    Dim mySmime As CSmime
    Dim myPageUnit As String
    Dim mySignatureSetting As CSignatureSetting
    Dim mySearchablePdf As CSearchablePdf
    Dim myOutlinePdf As String
    Dim myPdf_A As String
    Dim myLinearizedPdf As String
    Dim myWhitePaperRemoval As String
    Dim myOfficeOpenXml As COfficeOpenXml
    Dim myDespeckleOriginMode As String
    Dim myThinPaperOriginMode As String

    ''' <summary>
    ''' These are Boolean, unlike the string fields; assigning one to IsDuplexMode stores True or
    ''' False as text in myDuplexMode.
    ''' </summary>
    Public Const Duplex_BothSide As Boolean = True
    Public Const Duplex_OneSide As Boolean = False

    Public Const OutputPageMode_PerPage As String = "PerPage"
    Public Const OutputPageMode_AllPage As String = "AllPage"
    Public Const OutputPageMode_SeparationPage As String = "SeparationPage"

    Public Const ScanFaxType_Pdf As String = "Pdf"
    Public Const ScanType_Jpeg As String = "Jpeg"
    Public Const ScanType_CompactPdf As String = "CompactPdf"
    Public Const FaxIfaxType_Tiff As String = "Tiff"
    Public Const IfaxType_TiffS As String = "TiffS"
    Public Const IfaxType_TiffF As String = "TiffF"
    Public Const IfaxType_TiffJ As String = "TiffJ"
    Public Const ScanType_Xps As String = "Xps"
    Public Const SpacialOrigin_ZFold As String = "ZFold"
    Public Const SpacialOrigin_LongOrigin As String = "LongOrigin"
    Public Const SpacialOrigin_MixedOrigin As String = "MixedOrigin"
    Public Const SpacialOrigin_MixedSameWidth As String = "MixedSameWidth"
    Public Const SpacialOrigin_MixedDiffWidth As String = "MixedDiffWidth"
    Public Const SpacialOrigin_None As String = "None"
    Public Const PdfMergeType_Image As String = "Image"
    Public Const PdfMergeType_Character As String = "Character"
    Public Const ScanFaxType_Compact_Xps As String = "CompactXps"

    ''' <summary>
    ''' Only the exact text On makes the IsOutlinePdf, IsLinearizedPdf, IsWhitePaperRemoval,
    ''' IsDespeckleOriginMode and IsThinPaperOriginMode getters return True; the comparison is
    ''' case-sensitive, so on reads as False.
    ''' </summary>
    Private Const COMMON_ON = "On"
    Private Const COMMON_OFF = "Off"

    Public Const PdfAType_Pdf_A_1a As String = "Pdf_A_1a"
    Public Const PdfAType_Pdf_A_1b As String = "Pdf_A_1b"
    ''' <summary>
    ''' This is the same text as COMMON_OFF, so the Off that the constructor and SetDefault put in
    ''' myPdf_A equals this constant.
    ''' </summary>
    Public Const PdfAType_Pdf_A_Off As String = "Off"

    Public Const ScanFaxType_OfficeOpenXml As String = "OfficeOpenXml"
    Public Const ScanFaxType_Docx As String = "Docx"
    Public Const ScanFaxType_Xlsx As String = "Xlsx"


    Public Property WithPrint() As CWithPrint
        Get
            Return myWithPrint
        End Get
        Set(ByVal Value As CWithPrint)
            myWithPrint = Value
        End Set
    End Property

    ''' <summary>
    ''' IsDuplexMode reads this text through CBool with no empty check, so it must contain something
    ''' CBool accepts, such as True, False or a number.
    ''' </summary>
    Public Property DuplexMode() As String
        Get
            Return myDuplexMode
        End Get
        Set(ByVal Value As String)
            myDuplexMode = Value
        End Set
    End Property

    Public Property CoverAndDuplex() As String
        Get
            Return myCoverAndDuplex
        End Get
        Set(ByVal Value As String)
            myCoverAndDuplex = Value
        End Set
    End Property

    Public Property DividedReading() As String
        Get
            Return myDividedReading
        End Get
        Set(ByVal Value As String)
            myDividedReading = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns false for Nothing or empty text, so serialization and Copy never pass on an empty
    ''' value; after the constructor myThick is empty and this getter yields false.
    ''' </summary>
    Public Property Thick() As String
        Get
            If myThick Is Nothing OrElse myThick.Length = 0 Then Return "false"

            Return myThick
        End Get
        Set(ByVal Value As String)
            myThick = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no empty fallback here, unlike Thick: the raw text is returned, and IsMirror parses
    ''' it with CBool.
    ''' </summary>
    Public Property Mirror() As String
        Get
            Return myMirror
        End Get
        Set(ByVal Value As String)
            myMirror = Value
        End Set
    End Property

    Public Property NegPosReverse() As String
        Get
            If myNegPosReverse Is Nothing OrElse myNegPosReverse.Length = 0 Then Return "false"

            Return myNegPosReverse
        End Get
        Set(ByVal Value As String)
            myNegPosReverse = Value
        End Set
    End Property


    Public Property NoImageAreaErase() As String
        Get
            If myNoImageAreaErase Is Nothing OrElse myNoImageAreaErase.Length = 0 Then Return "false"

            Return myNoImageAreaErase
        End Get
        Set(ByVal Value As String)
            myNoImageAreaErase = Value
        End Set
    End Property

    Public Property DoneStamp() As String
        Get
            Return myDoneStamp
        End Get
        Set(ByVal Value As String)
            myDoneStamp = Value
        End Set
    End Property
    Public Property OriginalOrientation() As COriginalOrientation
        Get
            Return myOriginalOrientation
        End Get
        Set(ByVal Value As COriginalOrientation)
            myOriginalOrientation = Value
        End Set
    End Property
    Public Property OriginalImage() As COriginalImage
        Get
            Return myOriginalImage
        End Get
        Set(ByVal Value As COriginalImage)
            myOriginalImage = Value
        End Set
    End Property
    Public Property OriginalSize() As COriginalSize
        Get
            Return myOriginalSize
        End Get
        Set(ByVal Value As COriginalSize)
            myOriginalSize = Value
        End Set
    End Property
    Public Property SpecialOriginModeType() As String
        Get
            Return mySpecialOriginModeType
        End Get
        Set(ByVal Value As String)
            mySpecialOriginModeType = Value
        End Set
    End Property

    Public Property Resolution() As CResolution
        Get
            Return myResolution
        End Get
        Set(ByVal Value As CResolution)
            myResolution = Value
        End Set
    End Property
    Public Property FaxResolution() As CFaxResolution
        Get
            Return myFaxResolution
        End Get
        Set(ByVal Value As CFaxResolution)
            myFaxResolution = Value
        End Set
    End Property

    Public Property FileFormat() As String
        Get
            Return myFileFormat
        End Get
        Set(ByVal Value As String)
            myFileFormat = Value
        End Set
    End Property

    Public Property EncipherPdfSetting() As CEncipherPdfSetting
        Get
            Return myEncipherPdfSetting
        End Get
        Set(ByVal Value As CEncipherPdfSetting)
            myEncipherPdfSetting = Value
        End Set
    End Property


    Public Property PdfMergeType() As String
        Get
            Return myPdfMergeType
        End Get
        Set(ByVal Value As String)
            myPdfMergeType = Value
        End Set
    End Property

    Public Property OutputPageMode() As String
        Get
            Return myOutputPageMode
        End Get
        Set(ByVal Value As String)
            myOutputPageMode = Value
        End Set
    End Property

    ''' <summary>
    ''' A page count kept as text, starting at 1; Equals compares it as a string, so 01 and 1 are
    ''' different.
    ''' </summary>
    Public Property PageUnit() As String
        Get
            Return myPageUnit
        End Get
        Set(ByVal Value As String)
            myPageUnit = Value
        End Set
    End Property

    Public Property Zoom() As CZoom
        Get
            Return myZoom
        End Get
        Set(ByVal Value As CZoom)
            myZoom = Value
        End Set
    End Property


    Public Property OriginalErase() As COriginalErase
        Get
            Return myOriginalErase
        End Get
        Set(ByVal Value As COriginalErase)
            myOriginalErase = Value
        End Set
    End Property

    Public Property Bind() As CBind
        Get
            Return myBind
        End Get
        Set(ByVal Value As CBind)
            myBind = Value
        End Set
    End Property

    Public Property BookCopy() As CBookCopy
        Get
            Return myBookCopy
        End Get
        Set(ByVal Value As CBookCopy)
            myBookCopy = Value
        End Set
    End Property

    Public Property CatalogShot() As String
        Get
            Return myCatalogShot
        End Get
        Set(ByVal Value As String)
            myCatalogShot = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the XML element name to Smime explicitly, so renaming the property would not change the
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="Smime")> _
    Public Property Smime() As CSmime
        Get
            Return mySmime
        End Get
        Set(ByVal Value As CSmime)
            mySmime = Value
        End Set
    End Property

    Public Property SignatureSetting() As CSignatureSetting
        Get
            Return mySignatureSetting
        End Get
        Set(ByVal Value As CSignatureSetting)
            mySignatureSetting = Value
        End Set
    End Property

    Public Property SearchablePdf() As CSearchablePdf
        Get
            Return mySearchablePdf
        End Get
        Set(ByVal Value As CSearchablePdf)
            mySearchablePdf = Value
        End Set
    End Property

    Public Property OutlinePdf() As String
        Get
            Return myOutlinePdf
        End Get
        Set(ByVal Value As String)
            myOutlinePdf = Value
        End Set
    End Property

    Public Property Pdf_A() As String
        Get
            Return myPdf_A
        End Get
        Set(ByVal Value As String)
            myPdf_A = Value
        End Set
    End Property

    Public Property LinearizedPdf() As String
        Get
            Return myLinearizedPdf
        End Get
        Set(ByVal Value As String)
            myLinearizedPdf = Value
        End Set
    End Property

    Public Property WhitePaperRemoval() As String
        Get
            Return myWhitePaperRemoval
        End Get
        Set(ByVal Value As String)
            myWhitePaperRemoval = Value
        End Set
    End Property

    Public Property OfficeOpenXml() As COfficeOpenXml
        Get
            Return myOfficeOpenXml
        End Get
        Set(ByVal value As COfficeOpenXml)
            myOfficeOpenXml = value
        End Set
    End Property

    Public Property DespeckleOriginMode() As String
        Get
            Return myDespeckleOriginMode
        End Get
        Set(ByVal Value As String)
            myDespeckleOriginMode = Value
        End Set
    End Property

    Public Property ThinPaperOriginMode() As String
        Get
            Return myThinPaperOriginMode
        End Get
        Set(ByVal Value As String)
            myThinPaperOriginMode = Value
        End Set
    End Property


    ''' <summary>
    ''' Boolean False assigned to a String field is stored as "False", which CBool in the Is*
    ''' properties reads back as False. The getters of the fields set to "" here (DividedReading,
    ''' Thick, NegPosReverse, NoImageAreaErase and DoneStamp) read empty as False.
    ''' </summary>
    Public Sub New()
        Me.myWithPrint = New CWithPrint
        ' These three flags must not be empty, since IsDuplexMode, IsCoverAndDuplex and IsMirror
        ' pass them to CBool without an empty check, and CBool raises InvalidCastException on
        ' empty text.
        Me.myDuplexMode = False
        Me.myCoverAndDuplex = False
        Me.myDividedReading = ""
        Me.myThick = ""
        Me.myMirror = False
        Me.myNegPosReverse = ""
        Me.myNoImageAreaErase = ""
        Me.myDoneStamp = ""
        Me.myOriginalOrientation = New COriginalOrientation
        Me.myOriginalImage = New COriginalImage
        Me.myOriginalSize = New COriginalSize
        ' Starts empty, while SetDefault sets None; Equals compares the raw text, so a new object
        ' and a reset one differ on this field.
        Me.mySpecialOriginModeType = ""
        Me.myResolution = New CResolution
        Me.myFaxResolution = New CFaxResolution
        ' A new object gets Pdf output, Image merge type and AllPage mode, and SetDefault restores
        ' these same three values.
        Me.myFileFormat = ScanFaxType_Pdf
        Me.myEncipherPdfSetting = New CEncipherPdfSetting
        Me.myPdfMergeType = PdfMergeType_Image
        Me.myOutputPageMode = OutputPageMode_AllPage
        Me.myPageUnit = "1"
        Me.myZoom = New CZoom
        Me.myOriginalErase = New COriginalErase
        Me.myBind = New CBind
        Me.myBookCopy = New CBookCopy
        ' The On/Off fields start as Off, which their Is* getters read as False without any
        ' write-back.
        Me.myCatalogShot = COMMON_OFF
        Me.mySmime = New CSmime
        Me.mySignatureSetting = New CSignatureSetting
        Me.mySearchablePdf = New CSearchablePdf
        Me.myOutlinePdf = COMMON_OFF
        Me.myPdf_A = COMMON_OFF
        Me.myLinearizedPdf = COMMON_OFF
        Me.myOfficeOpenXml = New COfficeOpenXml
        Me.myWhitePaperRemoval = COMMON_OFF
        Me.myDespeckleOriginMode = COMMON_OFF
        Me.myThinPaperOriginMode = COMMON_OFF
    End Sub

    Public Function Copy() As CScanConfiguration
        ' Strings go through the property getters, so normalized forms are copied: an empty
        ' myThick, myNegPosReverse or myNoImageAreaErase becomes false in the copy. Equals still
        ' matches the original, because it compares those flags through their Is* properties,
        ' which read both empty and false as False.
        Copy = New CScanConfiguration

        With Copy
            ' Nested settings are copied through their own Copy methods, so a nested field set to
            ' Nothing makes Copy throw NullReferenceException.
            .WithPrint = Me.WithPrint.Copy
            .DuplexMode = Me.DuplexMode
            .CoverAndDuplex = Me.CoverAndDuplex
            .DividedReading = Me.DividedReading
            .Thick = Me.Thick
            .Mirror = Me.Mirror
            .NegPosReverse = Me.NegPosReverse
            .NoImageAreaErase = Me.NoImageAreaErase
            .DoneStamp = Me.DoneStamp
            .OriginalOrientation = Me.OriginalOrientation.Copy
            .OriginalImage = Me.OriginalImage.Copy
            .OriginalSize = Me.OriginalSize.Copy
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
            .SignatureSetting = Me.SignatureSetting.Copy
            .SearchablePdf = Me.SearchablePdf.Copy
            ' The On/Off strings are copied raw through their plain getters, so an empty value
            ' stays empty in the copy.
            .OutlinePdf = Me.OutlinePdf
            .Pdf_A = Me.Pdf_A
            .LinearizedPdf = Me.LinearizedPdf
            .OfficeOpenXml = Me.OfficeOpenXml.Copy()
            .WhitePaperRemoval = Me.WhitePaperRemoval()
            .DespeckleOriginMode = Me.DespeckleOriginMode()
            .ThinPaperOriginMode = Me.ThinPaperOriginMode
        End With
    End Function

    Public Function Equals(ByVal objInfo As CScanConfiguration) As Boolean
        ' Passing Nothing throws at the first member access. Flags are compared through the Is*
        ' properties, so spelling does not matter: False, false and 0 all compare equal, and for
        ' the guarded flags an empty value matches them too. Other strings are compared with
        ' String.Equals, which is ordinal and case-sensitive, and this throws if this instance
        ' holds Nothing in one of them.
        With objInfo
            If Not Me.WithPrint.Equals(.WithPrint) Then Return False
            ' Example: myDuplexMode of False on this side and 0 on the other both convert to False
            ' through CBool, so checking continues.
            If Not Me.IsDuplexMode.Equals(.IsDuplexMode) Then Return False
            If Not Me.IsCoverAndDuplex.Equals(.IsCoverAndDuplex) Then Return False
            If Not Me.IsDividedReading.Equals(.IsDividedReading) Then Return False
            If Not Me.IsThick.Equals(.IsThick) Then Return False
            If Not Me.IsMirror.Equals(.IsMirror) Then Return False
            If Not Me.IsNegPosReverse.Equals(.IsNegPosReverse) Then Return False
            If Not Me.IsNoImageAreaErase.Equals(.IsNoImageAreaErase) Then Return False
            If Not Me.IsDoneStamp.Equals(.IsDoneStamp) Then Return False
            If Not Me.OriginalOrientation.Equals(.OriginalOrientation) Then Return False
            If Not Me.OriginalImage.Equals(.OriginalImage) Then Return False
            If Not Me.OriginalSize.Equals(.OriginalSize) Then Return False
            If Not Me.SpecialOriginModeType.Equals(.SpecialOriginModeType) Then Return False
            If Not Me.Resolution.Equals(.Resolution) Then Return False
            If Not Me.FaxResolution.Equals(.FaxResolution) Then Return False
            If Not Me.FileFormat.Equals(.FileFormat) Then Return False
            If Not Me.EncipherPdfSetting.Equals(.EncipherPdfSetting) Then Return False
            If Not Me.PdfMergeType.Equals(.PdfMergeType) Then Return False
            If Not Me.OutputPageMode.Equals(.OutputPageMode) Then Return False
            If Not Me.PageUnit.Equals(.PageUnit) Then Return False
            If Not Me.Zoom.Equals(.Zoom) Then Return False
            If Not Me.OriginalErase.Equals(.OriginalErase) Then Return False
            If Not Me.Bind.Equals(.Bind) Then Return False
            If Not Me.BookCopy.Equals(.BookCopy) Then Return False
            If Not Me.CatalogShot.Equals(.CatalogShot) Then Return False
            If Not Me.Smime.Equals(.Smime) Then Return False
            If Not Me.SignatureSetting.Equals(.SignatureSetting) Then Return False
            If Not Me.SearchablePdf.Equals(.SearchablePdf) Then Return False
            ' The On/Off fields are compared as raw text, not through their Is* getters, so an
            ' empty value and Off differ here until a getter such as IsLinearizedPdf has replaced
            ' the empty value with Off.
            If Not Me.OutlinePdf.Equals(.OutlinePdf) Then Return False
            If Not Me.Pdf_A.Equals(.Pdf_A) Then Return False
            If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then Return False
            If Not Me.OfficeOpenXml.Equals(.OfficeOpenXml) Then Return False
            If Not Me.WhitePaperRemoval.Equals(.WhitePaperRemoval) Then Return False
            If Not Me.DespeckleOriginMode.Equals(.DespeckleOriginMode) Then Return False
            If Not Me.ThinPaperOriginMode.Equals(.ThinPaperOriginMode) Then Return False
        End With

        Return True
    End Function
    ''' <summary>
    ''' Flags are reset to the text False, not to empty, and nested objects are reset through their
    ''' own SetDefault. WithPrint, EncipherPdfSetting, Smime and OfficeOpenXml keep their current
    ''' values.
    ''' </summary>
    Public Sub SetDefault()
        Me.myDuplexMode = False
        Me.myCoverAndDuplex = False
        ' Assigning False to these String fields stores the text False, so after SetDefault the
        ' guarded flags hold False rather than empty, and Copy then passes on False, not false.
        Me.myDividedReading = False
        Me.myThick = False
        Me.myMirror = False
        Me.myNegPosReverse = False
        Me.myNoImageAreaErase = False
        Me.myDoneStamp = False
        Me.myOriginalOrientation.SetDefault()
        Me.myOriginalImage.SetDefault()
        Me.myOriginalSize.SetDefault()
        Me.mySpecialOriginModeType = SpacialOrigin_None
        Me.myResolution.SetDefault()
        Me.myFaxResolution.SetDefault()
        Me.myFileFormat = ScanFaxType_Pdf
        Me.myOutputPageMode = OutputPageMode_AllPage
        Me.myPageUnit = "1"
        Me.myZoom.SetDefault()
        Me.myOriginalErase.SetDefault()
        Me.myBind.SetDefault()
        Me.myBookCopy.SetDefault()
        Me.myCatalogShot = COMMON_OFF
        Me.myPdfMergeType = PdfMergeType_Image
        Me.mySignatureSetting.SetDefault()
        Me.mySearchablePdf.SetDefault()
        Me.myOutlinePdf = COMMON_OFF
        Me.myPdf_A = COMMON_OFF
        Me.myLinearizedPdf = COMMON_OFF
        Me.myWhitePaperRemoval = COMMON_OFF
        Me.myDespeckleOriginMode = COMMON_OFF
        Me.myThinPaperOriginMode = COMMON_OFF
    End Sub


    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDuplexMode() As Boolean
        Get
            ' CBool accepts True or False in any letter case, and numeric text, where 0 is False
            ' and any other number, such as 2, is True; empty or other text raises
            ' InvalidCastException.
            Return CBool(myDuplexMode)
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning a Boolean to the String field stores True or False as text, which CBool in
            ' the getter reads back as the same value.
            myDuplexMode = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsCoverAndDuplex() As Boolean
        Get
            Return CBool(myCoverAndDuplex)
        End Get
        Set(ByVal Value As Boolean)
            myCoverAndDuplex = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsThick() As Boolean
        Get
            ' Empty text is answered here so that it never reaches CBool, which would raise
            ' InvalidCastException on it.
            If myThick Is Nothing OrElse myThick.Length = 0 Then Return False

            Return CBool(myThick)
        End Get
        Set(ByVal Value As Boolean)
            myThick = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsNegPosReverse() As Boolean
        Get
            If myNegPosReverse Is Nothing OrElse myNegPosReverse.Length = 0 Then Return False

            Return CBool(myNegPosReverse)
        End Get
        Set(ByVal Value As Boolean)
            myNegPosReverse = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsNoImageAreaErase() As Boolean
        Get
            If myNoImageAreaErase Is Nothing OrElse myNoImageAreaErase.Length = 0 Then Return False

            Return CBool(myNoImageAreaErase)
        End Get
        Set(ByVal Value As Boolean)
            myNoImageAreaErase = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDividedReading() As Boolean
        Get
            If myDividedReading Is Nothing OrElse myDividedReading.Length = 0 Then Return False

            Return CBool(myDividedReading)
        End Get
        Set(ByVal Value As Boolean)
            myDividedReading = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDoneStamp() As Boolean
        Get
            If myDoneStamp Is Nothing OrElse myDoneStamp.Length = 0 Then Return False

            Return CBool(myDoneStamp)
        End Get
        Set(ByVal Value As Boolean)
            myDoneStamp = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMirror() As Boolean
        Get
            ' Unlike IsThick, no empty check comes first, so if myMirror holds empty text this
            ' getter throws.
            Return CBool(myMirror)
        End Get
        Set(ByVal Value As Boolean)
            myMirror = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsOutlinePdf() As Boolean
        Get
            ' Only the exact text On gives True; Off, on and any other text give False. Unlike the
            ' On/Off getters after it, this one leaves an empty field as it is.
            If myOutlinePdf Is Nothing OrElse myOutlinePdf.Length = 0 Then Return False

            If myOutlinePdf.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Writes On or Off, never True or False, so the field stays in the form the getter
            ' compares against.
            If value Then myOutlinePdf = COMMON_ON Else myOutlinePdf = COMMON_OFF
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsLinearizedPdf() As Boolean
        Get
            ' Reading this property replaces an empty field with Off, so a get changes what
            ' LinearizedPdf returns, what is serialized and how Equals compares this field; for
            ' example, an empty value against Off is unequal in Equals until this getter has run.
            If String.IsNullOrEmpty(myLinearizedPdf) Then
                myLinearizedPdf = COMMON_OFF
            End If

            If myLinearizedPdf.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then myLinearizedPdf = COMMON_ON Else myLinearizedPdf = COMMON_OFF
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsWhitePaperRemoval() As Boolean
        Get
            ' Same write-back as IsLinearizedPdf: an empty field becomes Off on the first read.
            If String.IsNullOrEmpty(myWhitePaperRemoval) Then
                myWhitePaperRemoval = COMMON_OFF
            End If

            If myWhitePaperRemoval.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then myWhitePaperRemoval = COMMON_ON Else myWhitePaperRemoval = COMMON_OFF
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDespeckleOriginMode() As Boolean
        Get
            ' An empty field becomes Off on read, and then only On counts as True.
            If String.IsNullOrEmpty(myDespeckleOriginMode) Then
                myDespeckleOriginMode = COMMON_OFF
            End If

            If myDespeckleOriginMode.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then myDespeckleOriginMode = COMMON_ON Else myDespeckleOriginMode = COMMON_OFF
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsThinPaperOriginMode() As Boolean
        Get
            ' As with the other On/Off getters, an empty value is stored as Off before the
            ' comparison.
            If String.IsNullOrEmpty(myThinPaperOriginMode) Then
                myThinPaperOriginMode = COMMON_OFF
            End If

            If myThinPaperOriginMode.Equals(COMMON_ON) Then Return True

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then myThinPaperOriginMode = COMMON_ON Else myThinPaperOriginMode = COMMON_OFF
        End Set
    End Property

End Class
End Namespace
