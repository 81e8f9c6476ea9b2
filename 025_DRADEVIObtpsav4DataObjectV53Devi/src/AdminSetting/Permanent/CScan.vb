' Holds the permanent scan administration settings as an XML-serializable object tree, plus a
' smaller set of scanner image-area settings. Each setting lives in a private field that starts
' with a default, so a new instance already carries usable values, including one built by
' XmlSerializer through the parameterless constructor. Copy builds a new instance, calling Copy on
' each nested settings object and assigning strings directly. Equals compares the same members in
' a fixed order and stops at the first difference. IsLinearizedPdf gives a Boolean view over the
' LinearizedPdf string and is kept out of the XML, so only the string form is stored.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' The XML type name is fixed to "Scan", so renaming the class leaves the serialized form
    ''' unchanged, while changing TypeName changes it.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan
#Region "Field"
        ''' <summary>
        ''' Object and collection fields start as new instances rather than Nothing. Copy and Equals
        ''' rely on this: they call members on every one of them without null checks, so any caller
        ''' that assigns Nothing through a setter makes those calls throw.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection

        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection

        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection

        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection

        Private myPrintInSending As New Parameter.CPrintInSending

        Private myScanFunction As New Parameter.CScanPermanentFunction

        Private myScanDefault As New Parameter.CScanDefault

        ''' <summary>
        ''' String settings default to one of the constants below, for example "Mmr" for mono
        ''' compression and "Speed" for OCR.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr

        Private myCompressJpeg As String = CompressJpeg_Standard

        Private myCompactPdfQuality As String = CompactPdfQuality_Standard

        Private myScanToUsb As New Parameter.CScanToUsb

        Private myOcrSetting As String = OcrSetting_Speed

        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection

        ''' <summary>
        ''' The default is "Off", which is the same text as Pdf_A_Off and LinearizedPdf_Off, so a
        ''' stored "Off" only has meaning together with the property it belongs to.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off

        Private myPdf_A As String = Pdf_A_1a

        Private myLinearizedPdf As String = LinearizedPdf_On

        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting

        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate

        Private myPreview As New Parameter.CPreview

#End Region

#Region "Constant"
        Public Const CompressMono_Mmr As String = "Mmr"

        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' CompressJpeg and CompactPdfQuality use the same three strings, "Low", "Standard" and
        ''' "High". Only the property a value is stored in tells them apart.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"

        Public Const CompressJpeg_Standard As String = "Standard"

        Public Const CompressJpeg_High As String = "High"

        Public Const CompactPdfQuality_Low As String = "Low"

        Public Const CompactPdfQuality_Standard As String = "Standard"

        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>
        ''' Pdf_A takes three values: the two conformance constants, or Pdf_A_Off.
        ''' </summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"

        Public Const Pdf_A_1b As String = "Pdf_A_1b"

        Public Const Pdf_A_Off As String = "Off"

        Public Const LinearizedPdf_On As String = "On"

        Public Const LinearizedPdf_Off As String = "Off"

        Public Const OcrSetting_Speed As String = "Speed"

        Public Const OcrSetting_Precision As String = "Precision"

        Public Const GraphicOutline_Off As String = "Off"

        Public Const GraphicOutline_Low As String = "Low"

        Public Const GraphicOutline_Middle As String = "Middle"

        Public Const GraphicOutline_High As String = "High"

#End Region
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return (myContentSettingList)
            End Get
            Set(ByVal value As Parameter.CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return (mySubjectSettingList)
            End Get
            Set(ByVal value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return (myPrefixSettingList)
            End Get
            Set(ByVal value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return (mySuffixSettingList)
            End Get
            Set(ByVal value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return (myPrintInSending)
            End Get
            Set(ByVal value As Parameter.CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' In XML the element is written as "Function" rather than the property name, so XML
        ''' produced earlier depends on this attribute staying as it is.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return (myScanFunction)
            End Get
            Set(ByVal value As Parameter.CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return (myScanDefault)
            End Get
            Set(ByVal value As Parameter.CScanDefault)
                myScanDefault = value
            End Set
        End Property

        ''' <summary>
        ''' The string setters store whatever they are given without checking it against the
        ''' constants. Only IsLinearizedPdf limits what is written, and only for LinearizedPdf.
        ''' </summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property

        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As Parameter.CScanToUsb)
                myScanToUsb = value
            End Set
        End Property

        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal value As String)
                myOcrSetting = value
            End Set
        End Property

        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
        End Property

        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal value As Parameter.CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As Parameter.CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal value As Parameter.CPreview)
                myPreview = value
            End Set
        End Property

        ''' <summary>
        ''' Nested objects are duplicated through their own Copy methods, so the result shares none
        ''' of those instances with the source. Strings are assigned directly, which is harmless
        ''' because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CScan
            Dim objNewObj As New CScan
            With objNewObj
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy
                .PrintInSending = Me.PrintInSending.Copy
                .ScanFunction = Me.ScanFunction.Copy
                .ScanDefault = Me.ScanDefault.Copy
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                .ScanToUsb = Me.ScanToUsb.Copy
                ' Inside a With block, names without a leading dot resolve to Me, not to
                ' objNewObj. These four lines therefore copy from the source, just like the lines
                ' qualified with Me.
                .Pdf_A = Pdf_A
                .LinearizedPdf = LinearizedPdf
                .OcrSetting = OcrSetting
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                .Preview = Me.Preview.Copy
                Return (objNewObj)
            End With
        End Function

        ''' <summary>
        ''' Takes a CScan argument and checks members in the order listed, returning False at the
        ''' first mismatch. For example, two instances that differ only in GraphicOutline ("Low"
        ''' against "High") pass fifteen checks and fail at the sixteenth. String comparisons are
        ''' ordinal and case-sensitive, so "on" does not equal "On". If objInfo is Nothing, or if
        ''' one of this instance's string properties is Nothing, a NullReferenceException is thrown
        ''' instead of returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            With objInfo
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False
                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then Return False
                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False
                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then Return False
                If Not Me.Pdf_A.Equals(.Pdf_A) Then Return False
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                If Not Me.OcrSetting.Equals(.OcrSetting) Then Return False
                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then Return False
                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False
                If Not Me.Preview.Equals(.Preview) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this derived flag out of the XML, so the setting is stored only once, as
        ''' the LinearizedPdf string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Reading this property can change state: an empty or Nothing field is rewritten
                ' to "On". For example, after deserializing an empty LinearizedPdf, this returns
                ' True and LinearizedPdf then reads "On". Any other value that is not exactly
                ' "On", such as "Off" or "on", gives False.
                If String.IsNullOrEmpty(myLinearizedPdf) Then myLinearizedPdf = LinearizedPdf_On
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever stores LinearizedPdf_On or LinearizedPdf_Off, so values
                ' written here always round-trip through the getter.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds image-area options as three strings that default to empty, plus one AutoErase object.
    ''' Like CScan it offers Copy and Equals, but it has no XmlType attribute, so XmlSerializer
    ''' writes it under its class name.
    ''' </summary>
    Public Class CScannerImageArea
        ''' <summary>
        ''' The empty string is the default rather than Nothing, so Copy and Equals can call members
        ''' on these fields on a fresh instance.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        Private myAutoErase As New Parameter.CAutoErase

        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""


        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As Parameter.CAutoErase)
                myAutoErase = value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned as they are, and only AutoErase is deep-copied through its own
        ''' Copy. The result can be changed without affecting the source's AutoErase.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim objNewObj As New CScannerImageArea
            With objNewObj
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
                Return (objNewObj)
            End With
        End Function
        ''' <summary>
        ''' Performs four checks in member order, stopping at the first mismatch. Fresh instances
        ''' hold "" in every string field, so they pass the three string checks, and the overall
        ''' result then depends on AutoErase.Equals. A Nothing objInfo, or a Nothing string on this
        ''' instance, throws rather than returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
