' Holds an administrator's persistent scan settings as an XML-serializable object. These are
' collections for content, subject, prefix, suffix and searchable-PDF language settings; nested
' objects for sending, function flags, defaults, USB, file naming and preview; and string options
' whose known values are the public constants. Copy clones every nested object through its own
' Copy and assigns every string, while Equals compares the same nineteen members and stops at the
' first difference. IsLinearizedPdf is an XmlIgnore Boolean view over LinearizedPdf. Any new
' member must be added to both Copy and Equals.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlSerializer uses the type name Scan in place of CScan, so renaming the class does not
    ''' alter the XML.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Scan")> _
    Public Class CScan

        ''' <summary>
        ''' Collections and nested objects are created up front, so a fresh instance can be copied
        ''' and compared without Nothing checks. A setter given Nothing makes Copy and Equals throw
        ''' at that member.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return Me.myContentSettingList
            End Get
            Set(ByVal value As Parameter.CContentSettingCollection)
                Me.myContentSettingList = value
            End Set
        End Property

        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return Me.mySubjectSettingList
            End Get
            Set(ByVal value As Parameter.CSubjectSettingCollection)
                Me.mySubjectSettingList = value
            End Set
        End Property

        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return Me.myPrefixSettingList
            End Get
            Set(ByVal value As Parameter.CPrefixSettingCollection)
                Me.myPrefixSettingList = value
            End Set
        End Property

        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return Me.mySuffixSettingList
            End Get
            Set(ByVal value As Parameter.CSuffixSettingCollection)
                Me.mySuffixSettingList = value
            End Set
        End Property

        Private myPrintInSending As New Parameter.CPrintInSending
        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return Me.myPrintInSending
            End Get
            Set(ByVal value As Parameter.CPrintInSending)
                Me.myPrintInSending = value
            End Set
        End Property

        Private myScanFunction As New Parameter.CScanPermanentFunction
        ''' <summary>
        ''' Serialized as an element named Function rather than ScanFunction, so renaming the
        ''' property keeps the XML shape.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanPermanentFunction)
                Me.myScanFunction = value
            End Set
        End Property

        Private myScanDefault As New Parameter.CScanDefault
        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return Me.myScanDefault
            End Get
            Set(ByVal value As Parameter.CScanDefault)
                Me.myScanDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Mmr. Like every string option here, the setter stores any text unchecked.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Property CompressMono() As String
            Get
                Return Me.myCompressMono
            End Get
            Set(ByVal value As String)
                Me.myCompressMono = value
           End Set
        End Property

        ''' <summary>
        ''' Defaults to Standard, one of the three quality levels listed below.
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        Public Property CompressJpeg() As String
            Get
                Return Me.myCompressJpeg
            End Get
            Set(ByVal value As String)
                Me.myCompressJpeg = value
            End Set
        End Property

        '①add↓
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        ''' <summary>
        ''' CompactPdfQuality also defaults to Standard and uses the same three literals as
        ''' CompressJpeg, but through its own constants.
        ''' </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Public Property CompactPdfQuality() As String
            Get
                Return Me.myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                Me.myCompactPdfQuality = value
            End Set
        End Property
        '①add↑

        Private myScanToUsb As New Parameter.CScanToUsb
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return Me.myScanToUsb
            End Get
            Set(ByVal value As Parameter.CScanToUsb)
                Me.myScanToUsb = value
            End Set
        End Property

        '>>> PDF/A & Linealized
        Private myOcrSetting As String = OcrSetting_Speed
        ''' <summary>
        ''' OcrSetting defaults to Speed.
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"
        Public Property OcrSetting() As String
            Get
                Return Me.myOcrSetting
            End Get
            Set(ByVal value As String)
                Me.myOcrSetting = value
            End Set
        End Property
        '<<< PDF/A & Linealized
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return Me.mySearchablePdfLanguageList
            End Get
            Set(ByVal value As Parameter.CSearchablePdfLanguageCollection)
                Me.mySearchablePdfLanguageList = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Off. The four constants are the only values the class names.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"
        Public Property GraphicOutline() As String
            Get
                Return Me.myGraphicOutline
            End Get
            Set(ByVal value As String)
                Me.myGraphicOutline = value
            End Set
        End Property

        '>>> PDF/A & Linealized
        Private myPdf_A As String = Pdf_A_1a
        ''' <summary>
        ''' Pdf_A defaults to Pdf_A_1a. Pdf_A_Off has the same literal Off as GraphicOutline_Off and
        ''' LinearizedPdf_Off, so comparing against any of them gives the same result.
        ''' </summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"
        Public Property Pdf_A() As String
            Get
                Return Me.myPdf_A
            End Get
            Set(ByVal value As String)
                Me.myPdf_A = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to On, and the getter of IsLinearizedPdf also fills a missing value with On.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"
        Public Property LinearizedPdf() As String
            Get
                Return Me.myLinearizedPdf
            End Get
            Set(ByVal value As String)
                Me.myLinearizedPdf = value
            End Set
        End Property
        '<<< PDF/A & Linealized

        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting
        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return Me.myScanFileNameSetting
            End Get
            Set(ByVal value As Parameter.CScanFileNameSetting)
                Me.myScanFileNameSetting = value
            End Set
        End Property

        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate
        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return Me.mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As Parameter.CSearchablePdfFileNameCreate)
                Me.mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Private myPreview As New Parameter.CPreview
        Public Property Preview() As Parameter.CPreview
            Get
                Return Me.myPreview
            End Get
            Set(ByVal value As Parameter.CPreview)
                Me.myPreview = value
            End Set
        End Property

        '⑧add↓ zz対応
        Public Function Copy() As CScan
            ' Strings are assigned directly, since they are immutable. All twelve nested members
            ' go through their own Copy. Assignment order does not matter because each setter only
            ' stores its value.
            Dim obj As New CScan
            With obj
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
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                .Preview = Me.Preview.Copy
            End With
            Return obj
        End Function
        '⑧add↑ 

        '⑫add↓ zz対応
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing. String options compare ordinally and case-sensitively,
            ' so "standard" and "Standard" differ. A Nothing string on this side throws, while a
            ' Nothing on the other side yields False. The parameter is typed CScan, so
            ' Object.Equals and GetHashCode are not overridden, and comparisons through an Object
            ' reference still compare references.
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
            End With
            Return True
        End Function
        '⑫add↑

        'ver4.5.0.0 ＰＤＦ／ＣＯＭＰＡＣＴ対応↓
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Reading rewrites a Nothing or empty value to On in the field, which changes what
                ' LinearizedPdf and Equals see afterwards. For example, a field holding "" becomes
                ' "On" and the getter returns True.
                If myLinearizedPdf Is Nothing OrElse myLinearizedPdf.Length = 0 Then
                    myLinearizedPdf = LinearizedPdf_On
                End If
                ' Only the exact string On yields True. Off, or any other text such as "on",
                ' yields False and is left as stored.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                ' The setter stores only the two constants, so it normalizes any earlier free-form
                ' value.
                If value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
        'ver4.5.0.0 ＰＤＦ／ＣＯＭＰＡＣＴ対応↑

    End Class

End Namespace
