' Holds a device's permanent scan settings as an XML-serializable object. It combines collections
' of content, subject, prefix and suffix settings with nested objects for sending, functions,
' defaults, USB, file names, searchable PDF and preview, plus choice values kept as strings that
' match the public constants. The constructor gives all 21 members a non-Nothing default, so XML
' elements missing from the input keep those defaults and Copy and Equals need no checks. Copy and
' Equals each cover all 21 members, handing collections and nested objects to their own Copy and
' Equals. IsLinearizedPdf is an XML-ignored Boolean view over the LinearizedPdf text.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlType gives this class the XML type name Scan instead of CScan.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

        Private myContentSettingList As CContentSettingCollection
        Private mySubjectSettingList As CSubjectSettingCollection
        Private myPrefixSettingList As CPrefixSettingCollection
        Private mySuffixSettingList As CSuffixSettingCollection
        ''' <summary>
        ''' Meant to hold None or No1 through No8, but it is plain text and the setter does not
        ''' limit it to those nine values.
        ''' </summary>
        Private myPrefixSuffixDefaultNo As String

        Private myPrintInSending As CPrintInSending
        Private myScanFunction As CScanPermanentFunction
        Private myScanDefault As CScanDefault

        ''' <summary>
        ''' Like the other string members, this holds text from the constants below, and the setters
        ''' never check it against them.
        ''' </summary>
        Private myCompressMono As String
        Private myCompressJpeg As String
        Private myCompactPdfQuality As String
        Private myScanToUsb As CScanToUsb

        Private myCompactPDFOperationSetting As String

        Private myOcrSetting As String
        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Private myGraphicOutline As String

        Private myPdf_A As String
        Private myLinearizedPdf As String

        Private myScanFileNameSetting As CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As CSearchablePdfFileNameCreate

        Private myPreview As CPreview

        '圧縮率（白黒）
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        '圧縮率（JPEG）
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        'ComactPDF圧縮率
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>
        ''' These share their texts with the CompressJpeg constants, so a value alone does not show
        ''' which setting it belongs to.
        ''' </summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        'ComactPDF操作設定
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        ''' <summary>
        ''' None plus No1 to No8 give nine texts for PrefixSuffixDefaultNo; the constructor picks
        ''' None.
        ''' </summary>
        Public Const PrefixSuffixDefaultNo_None As String = "None"
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>
        ''' Pdf_A_Off, LinearizedPdf_Off and GraphicOutline_Off all use the text "Off", and
        ''' OcrSetting_Speed matches CompactPDFOperationSetting_Speed, even though each belongs to a
        ''' separate setting.
        ''' </summary>
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>
        ''' IsLinearizedPdf compares against LinearizedPdf_On exactly and case-sensitively.
        ''' </summary>
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

        '検索可能PDF設定追加
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        'Graphic Outline設定追加
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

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
            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized under the element name Function instead of ScanFunction.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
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
            Set(ByVal value As String)
                myCompactPDFOperationSetting = value
            End Set
        End Property

        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return myPrefixSuffixDefaultNo
            End Get
            Set(ByVal value As String)
                myPrefixSuffixDefaultNo = value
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

        '検索可能PDF言語一覧
        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        'Linearized PDF設定
        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        'PDF/A設定
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property

        'Graphic Outline設定 20140118 SRS020
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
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
            Set(ByVal value As CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal value As CPreview)
                myPreview = value
            End Set
        End Property

        ''' <summary>
        ''' Default texts are Mmr, Standard JPEG and compact-PDF quality, ImageQuality, None, Speed
        ''' OCR, graphic outline Off, Pdf_A_1a and linearized On; every other member gets a new
        ''' empty object. XmlSerializer keeps these defaults wherever the XML leaves an element out.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New CContentSettingCollection()
            mySubjectSettingList = New CSubjectSettingCollection()
            myPrefixSettingList = New CPrefixSettingCollection()
            mySuffixSettingList = New CSuffixSettingCollection()
            myPrintInSending = New CPrintInSending()
            myScanFunction = New CScanPermanentFunction()

            myScanDefault = New CScanDefault()

            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
            myCompactPdfQuality = CompactPdfQuality_Standard
            myScanToUsb = New CScanToUsb()
            myCompactPDFOperationSetting = CompactPDFOperationSetting_ImageQuality
            myPrefixSuffixDefaultNo = PrefixSuffixDefaultNo_None
            myOcrSetting = OcrSetting_Speed
            mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection()
            myGraphicOutline = GraphicOutline_Off
            myPdf_A = Pdf_A_1a
            myLinearizedPdf = LinearizedPdf_On

            myScanFileNameSetting = New CScanFileNameSetting()
            mySearchablePdfFileNameCreate = New CSearchablePdfFileNameCreate()

            myPreview = New CPreview()
        End Sub

        ''' <summary>
        ''' Starts from a fresh CScan and overwrites its constructor defaults. Collections and
        ''' nested objects come from their own Copy, and strings are assigned directly because .NET
        ''' strings are immutable. The order differs from the declarations but sets each of the 21
        ''' members once, so a new member needs a line here and one in Equals.
        ''' </summary>
        Public Function Copy() As CScan
            Dim retObj As New CScan()
            With retObj
                .ContentSettingList = ContentSettingList.Copy()
                .SubjectSettingList = SubjectSettingList.Copy()
                .PrefixSettingList = PrefixSettingList.Copy()
                .SuffixSettingList = SuffixSettingList.Copy()
                .PrintInSending = PrintInSending.Copy()
                .ScanFunction = ScanFunction.Copy()

                .ScanDefault = ScanDefault.Copy()

                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                .ScanToUsb = ScanToUsb.Copy()
                .PrefixSuffixDefaultNo = PrefixSuffixDefaultNo
                .CompactPDFOperationSetting = CompactPDFOperationSetting
                .Pdf_A = Pdf_A
                .LinearizedPdf = LinearizedPdf
                .OcrSetting = OcrSetting
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy()
                .GraphicOutline = GraphicOutline
                .ScanFileNameSetting = ScanFileNameSetting.Copy()
                .SearchablePdfFileNameCreate = SearchablePdfFileNameCreate.Copy()
                .Preview = Preview.Copy()
            End With
            Return retObj
        End Function
        ''' <summary>
        ''' Checks members in the same order as Copy and stops at the first mismatch. String members
        ''' compare ordinally and case-sensitively, so "standard" is not CompressJpeg_Standard.
        ''' objInfo and every member of this instance must be non-Nothing; a Nothing string on
        ''' objInfo's side just gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            With objInfo
                If Not ContentSettingList.Equals(.ContentSettingList) Then Return False
                If Not SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                If Not PrefixSettingList.Equals(.PrefixSettingList) Then Return False
                If Not SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                If Not PrintInSending.Equals(.PrintInSending) Then Return False
                If Not ScanFunction.Equals(.ScanFunction) Then Return False

                If Not ScanDefault.Equals(.ScanDefault) Then Return False

                If Not CompressMono.Equals(.CompressMono) Then Return False
                If Not CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                If Not ScanToUsb.Equals(.ScanToUsb) Then Return False
                If Not PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo) Then Return False
                If Not CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) Then Return False
                If Not Pdf_A.Equals(.Pdf_A) Then Return False
                If Not LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                If Not OcrSetting.Equals(.OcrSetting) Then Return False
                If Not SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
                If Not GraphicOutline.Equals(.GraphicOutline) Then Return False
                If Not ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
                If Not SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False
                If Not Preview.Equals(.Preview) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' Not serialized; maps LinearizedPdf to True when it is exactly On.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinearizedPdf() As Boolean
            Get
                ' Unlike the views in CPower, a missing value defaults to On. A Nothing or empty
                ' field is rewritten to LinearizedPdf_On during the read, so the getter returns
                ' True and LinearizedPdf then returns "On".
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If
                ' Any other text, such as "Off" or "on", reads as False and stays in the field
                ' unchanged.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only On or Off and replaces any other text.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property

    End Class
End Namespace
