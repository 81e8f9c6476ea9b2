' Models the permanent scan settings as a tree of child setting objects plus string options whose
' expected values are the public constants declared here. The constructor fills every member with
' a non-Nothing default, and Copy and Equals rely on that because they call methods on each field
' without checking. Copy and Equals cover the same twenty members. Child objects are duplicated
' and compared through their own Copy and Equals, while strings are shared and compared with
' String.Equals. IsLinearizedPdf is a Boolean view over LinearizedPdf that is kept out of XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Serializes under the type name Scan instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Scan")> _
    Public Class CScan

        ''' <summary>
        ''' The content, subject, prefix and suffix lists are separate collection types, each copied
        ''' and compared through its own Copy and Equals. Like the other children, they are handed
        ''' out by reference through their properties.
        ''' </summary>
        Private myContentSettingList As CContentSettingCollection
        Private mySubjectSettingList As CSubjectSettingCollection
        Private myPrefixSettingList As CPrefixSettingCollection
        Private mySuffixSettingList As CSuffixSettingCollection
        Private myPrintInSending As CPrintInSending

        Private myScanFunction As CScanPermanentFunction
        Private myScanDefault As CScanDefault
        ''' <summary>
        ''' The string options hold one of the matching constants declared below; their setters
        ''' store any text without checking it.
        ''' </summary>
        Private myCompressMono As String
        Private myCompressJpeg As String
        Private myCompactPdfQuality As String
        Private myScanToUsb As CScanToUsb
        Private myCompactPDFOperationSetting As String
        Private myOcrSetting As String
        ''' <summary>
        ''' A collection of searchable-PDF languages, deep-copied through its own Copy.
        ''' </summary>
        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Private myGraphicOutline As String
        Private myPdf_A As String
        Private myLinearizedPdf As String
        Private myScanFileNameSetting As CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As CSearchablePdfFileNameCreate
        Private myPreview As CPreview

        ''' <summary>
        ''' These constants are the recognised values for the string options. Several share the same
        ''' text: CompressJpeg and CompactPdfQuality both use Low/Standard/High, and Pdf_A_Off,
        ''' LinearizedPdf_Off and GraphicOutline_Off are all "Off". A stored value alone therefore
        ''' does not say which constant set it came from.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"
        ''' <summary>
        ''' IsLinearizedPdf tests only against LinearizedPdf_On; any other text reads as False.
        ''' </summary>
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

        ''' <summary>
        ''' Defaults are CompressMono_Mmr, Standard for both JPEG compression and compact PDF
        ''' quality, CompactPDFOperationSetting_ImageQuality, OcrSetting_Speed, GraphicOutline_Off
        ''' and LinearizedPdf_On. Every child object gets a fresh instance.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New CContentSettingCollection
            mySubjectSettingList = New CSubjectSettingCollection
            myPrefixSettingList = New CPrefixSettingCollection
            mySuffixSettingList = New CSuffixSettingCollection
            myPrintInSending = New CPrintInSending
            myScanFunction = New CScanPermanentFunction
            myScanDefault = New CScanDefault
            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
            myCompactPdfQuality = CompactPdfQuality_Standard
            myScanToUsb = New CScanToUsb
            myCompactPDFOperationSetting = CompactPDFOperationSetting_ImageQuality
            myOcrSetting = OcrSetting_Speed
            mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection
            myGraphicOutline = GraphicOutline_Off
            ' The default is Pdf_A_1a, not Pdf_A_Off, so a fresh object does not hold the Off
            ' value for this option.
            myPdf_A = Pdf_A_1a
            myLinearizedPdf = LinearizedPdf_On
            myScanFileNameSetting = New CScanFileNameSetting()
            mySearchablePdfFileNameCreate = New CSearchablePdfFileNameCreate()
            myPreview = New CPreview()
        End Sub

        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property


        ''' <summary>
        ''' Serialized as an element named Function rather than ScanFunction.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property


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

        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                myScanToUsb = value
            End Set
        End Property

        Public Property CompactPDFOperationSetting() As String
            Get
                Return myCompactPDFOperationSetting
            End Get
            Set(value As String)
                myCompactPDFOperationSetting = value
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

        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(value As String)
                myLinearizedPdf = value
            End Set
        End Property

        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(value As String)
                myPdf_A = value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(value As String)
                myGraphicOutline = value
            End Set
        End Property

        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(value As CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(value As CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As CPreview
            Get
                Return Me.myPreview
            End Get
            Set(value As CPreview)
                Me.myPreview = value
            End Set
        End Property

        Public Function Copy() As CScan
            ' Produces a deep copy: every child is duplicated through its Copy, while string
            ' options are assigned directly because strings are immutable. The assignment order
            ' differs from the field order, but no assignment depends on another. A field set to
            ' Nothing makes its Copy call throw NullReferenceException.
            Dim info As New CScan
            With info
                .ContentSettingList = myContentSettingList.Copy()
                .SubjectSettingList = mySubjectSettingList.Copy()
                .PrefixSettingList = myPrefixSettingList.Copy()
                .SuffixSettingList = mySuffixSettingList.Copy()
                .PrintInSending = myPrintInSending.Copy()
                .ScanFunction = myScanFunction.Copy()
                .ScanDefault = myScanDefault.Copy()
                .CompressMono = myCompressMono
                .CompressJpeg = myCompressJpeg
                .CompactPdfQuality = myCompactPdfQuality
                .ScanToUsb = myScanToUsb.Copy()
                .CompactPDFOperationSetting = myCompactPDFOperationSetting
                .Pdf_A = myPdf_A
                .LinearizedPdf = myLinearizedPdf
                .OcrSetting = myOcrSetting
                .SearchablePdfLanguageList = mySearchablePdfLanguageList.Copy()
                .GraphicOutline = myGraphicOutline
                .ScanFileNameSetting = myScanFileNameSetting.Copy()
                .SearchablePdfFileNameCreate = mySearchablePdfFileNameCreate.Copy()
                .Preview = myPreview.Copy()
            End With

            Return info

        End Function


        Public Function Equals(ByVal objInfo As CScan) As Boolean

            ' Returns False at the first differing member. objInfo must be non-Nothing, and so
            ' must every field of this instance, because the call is made on it. A Nothing string
            ' on objInfo just yields False. String options compare ordinally, so "high" and "High"
            ' differ.
            With objInfo
                If myContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If mySubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If myPrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If mySuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If myPrintInSending.Equals(.PrintInSending) = False Then Return False
                If myScanFunction.Equals(.ScanFunction) = False Then Return False
                If myScanDefault.Equals(.ScanDefault) = False Then Return False
                If myCompressMono.Equals(.CompressMono) = False Then Return False
                If myCompressJpeg.Equals(.CompressJpeg) = False Then Return False
                If myCompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
                If myScanToUsb.Equals(.ScanToUsb) = False Then Return False
                If myCompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) = False Then Return False
                If myPdf_A.Equals(.Pdf_A) = False Then Return False
                If myLinearizedPdf.Equals(.LinearizedPdf) = False Then Return False
                If myOcrSetting.Equals(.OcrSetting) = False Then Return False
                If mySearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then Return False
                If myGraphicOutline.Equals(.GraphicOutline) = False Then Return False
                If myScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then Return False
                If mySearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then Return False
                If myPreview.Equals(.Preview) = False Then Return False
            End With

            Return True

        End Function

#Region "Boolean property"
        ''' <summary>
        ''' Excluded from XML so that only the LinearizedPdf string is persisted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Reading repairs a Nothing or empty value to LinearizedPdf_On in the field
                ' itself. A plain get therefore changes LinearizedPdf and what Copy and Equals see
                ' afterwards. Example: with LinearizedPdf = "", IsLinearizedPdf returns True and
                ' LinearizedPdf is now "On".
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    Me.myLinearizedPdf = LinearizedPdf_On
                End If

                ' An exact, case-sensitive match; "Off" or any unrecognised text gives False.
                If Me.myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, never arbitrary text.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
