' Holds the persistent scan settings, serialized to XML as type Scan. They consist of collections
' for content, subject, prefix, suffix and searchable-PDF languages, nested parameter objects for
' sending, function, defaults, USB, file naming and preview, and string options whose intended
' values are the public constants. Every field is initialized at construction, so Copy and Equals
' can walk all nineteen members without null checks as long as no setter stores Nothing. Copy
' deep-copies the collections and nested objects while sharing the immutable strings.
' IsLinearizedPdf offers a Boolean view of LinearizedPdf that is kept out of the XML.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType renames the serialized type to Scan; property names become element names unless
    ''' overridden, as ScanFunction is below.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan
        Private myContentSettingList As New Parameter.CContentSettingCollection
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        Private myPrintInSending As New Parameter.CPrintInSending
        Private myScanFunction As New Parameter.CScanPermanentFunction
        Private myScanDefault As New Parameter.CScanDefault
        ''' <summary>
        ''' String options start at constants: Mmr for mono compression, Standard for JPEG and
        ''' compact PDF quality, Speed for OCR, Off for graphic outline, Pdf_A_1a, and On for
        ''' linearization.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Private myCompressJpeg As String = CompressJpeg_Standard
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        ''' <summary>
        ''' The explicit As ... = New form used here behaves the same as As New on the other fields.
        ''' </summary>
        Private myScanToUsb As Parameter.CScanToUsb = New Parameter.CScanToUsb
        Private myOcrSetting As String = OcrSetting_Speed
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection
        Private myGraphicOutline As String = GraphicOutline_Off
        Private myPdf_A As String = Pdf_A_1a
        Private myLinearizedPdf As String = LinearizedPdf_On

        Private myScanFileNameSetting As Parameter.CScanFileNameSetting = New Parameter.CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As Parameter.CSearchablePdfFileNameCreate = New Parameter.CSearchablePdfFileNameCreate
        Private myPreview As Parameter.CPreview = New Parameter.CPreview

        ''' <summary>
        ''' Several groups reuse the same text. Low, Standard and High serve both JPEG compression
        ''' and compact PDF quality, and Off is shared by Pdf_A, LinearizedPdf and GraphicOutline. A
        ''' stored string therefore shows only its value, not which constant set it.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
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

        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property

        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property

        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property

        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is named Function instead of ScanFunction. Renaming the property keeps
        ''' this element name, but changing the attribute stops XML written under the current name
        ''' from mapping back to this property.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As Parameter.CScanDefault)
                myScanDefault = Value
            End Set
        End Property

        ''' <summary>
        ''' This setter and the other string setters store any text unchecked, so a value outside
        ''' the constants passes through Copy and Equals unchanged.
        ''' </summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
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

        ''' <summary>
        ''' Stored as text; IsLinearizedPdf is the Boolean wrapper over this same field.
        ''' </summary>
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
            Set(ByVal Value As String)
                myGraphicOutline = Value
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
        ''' Deep copy of all nineteen members. Collections and nested objects go through their own
        ''' Copy, so the two instances share no mutable state, while strings are assigned directly
        ''' because they are immutable. A member set to Nothing raises NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CScan
            Dim objInfo As New CScan
            With objInfo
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
                ' The parentheses make no difference; in VB this is the same parameterless call
                ' used on the other lines.
                .ScanToUsb = Me.ScanToUsb.Copy()
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline

                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                .Preview = Me.Preview.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the same nineteen members in the same order as Copy and returns False at the
        ''' first difference. When adding a field, update both methods, or instances that differ
        ''' only in that field will compare equal. A Nothing argument raises NullReferenceException,
        ''' and since this is not an override, Object-typed callers still get reference equality.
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
                ' String options compare ordinally and case-sensitively, so Standard and standard
                ' count as different.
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

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Missing or empty text is replaced by On and written back, the opposite default
                ' from the fax flags in CPower. An unset LinearizedPdf therefore reads as True and
                ' serializes as On afterwards.
                If String.IsNullOrEmpty(Me.myLinearizedPdf) Then Me.myLinearizedPdf = LinearizedPdf_On

                Dim flg As Boolean = False
                ' Only the exact string On sets the flag; Off or any other text, for example Yes,
                ' leaves it False.
                Select Case Me.myLinearizedPdf
                    Case LinearizedPdf_On
                        flg = True
                End Select
                Return flg
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two canonical constants, so after any assignment LinearizedPdf
                ' holds On or Off.
                If value = True Then
                    Me.myLinearizedPdf = LinearizedPdf_On
                Else
                    Me.myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property

    End Class
End Namespace
