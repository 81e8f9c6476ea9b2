' Collects the scanner settings: collections of content, subject, prefix, suffix and searchable
' PDF language entries, several nested settings objects, and string options that start at the
' constants declared below. XmlSerializer writes the class under the type name Scan and the
' ScanFunction property under the element name Function. Elements absent from the input keep their
' field initialisers. Copy and Equals cover all twenty serialized properties, handing collections
' and nested objects to their own Copy and Equals and comparing strings ordinally. IsLinearizedPdf
' is an XmlIgnore Boolean view over the same field as LinearizedPdf.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary> スキャナー設定の情報を表すクラス </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "Field"
        ''' <summary>コンテンツリスト </summary>
        Private myContentSettingList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
        ''' <summary>件名リスト </summary>
        Private mySubjectSettingList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
        ''' <summary>プレフィックスリスト </summary>
        Private myPrefixSettingList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
        ''' <summary>サフィックスリスト </summary>
        Private mySuffixSettingList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
        ''' <summary> プリント名 </summary>
        Private myPrintInSending As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrintInSending
        ''' <summary>機能設定 </summary>
        Private myScanFunction As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction
        ''' <summary>標準設定 </summary>
        Private myScanDefault As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanDefault
        ''' <summary>白黒圧縮 </summary>
        Private myCompressMono As String = CompressMono_Mmr
        ''' <summary>JPEG圧縮 </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard
        ''' <summary>コンパクトPDFの画質 </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        ''' <summary>USBメモリへ保存設定 </summary>
        Private myScanToUsb As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanToUsb
        ''' <summary>コンパクトPDF作成時の設定 </summary>
        Private myCompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality
        ''' <summary>OCR設定</summary>
        Private myOcrSetting As String = OcrSetting_Speed
        ''' <summary>検索可能なPDF作成設定の言語リスト </summary>
        Private mySearchablePdfLanguageList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
        ''' <summary>線スムージング </summary>
        Private myGraphicOutline As String = GraphicOutline_Off
        ''' <summary>PDF-A</summary>
        Private myPdf_A As String = Pdf_A_1a
        ''' <summary>Web最適化PDF</summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
        ''' <summary>ファイル名一括指定設定</summary>
        Private myScanFileNameSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting
        ''' <summary>検索可能なPDFのファイル名設定</summary>
        Private mySearchablePdfFileNameCreate As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate
        ''' <summary>プレビュー設定</summary>
        Private myPreview As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPreview
#End Region

#Region "Const"
        ''' <summary>白黒圧縮（MMR) </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>白黒圧縮（MH) </summary>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>JPEG圧縮（低圧縮） </summary>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>JPEG圧縮（標準） </summary>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>JPEG圧縮（高圧縮） </summary>
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>コンパクトPDF画質（圧縮優先) </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>コンパクトPDF画質（画質優先) </summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>コンパクトPDF画質（画質超優先） </summary>
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>コンパクトPDF作成時の設定（画質優先) </summary>
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        ''' <summary>コンパクトPDF作成時の設定（速度優先) </summary>
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        ''' <summary>PDF-A -1a</summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>PDF-A -1b</summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>PDF-A:オフ</summary>
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>Web最適化PDF:オン</summary>
        Public Const LinearizedPdf_On As String = "On"
        ''' <summary>Web最適化PDF:オフ</summary>
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>スキャン文字の検出優先設定（速度優先) </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>スキャン文字の検出優先設定（精度優先) </summary>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>線スムージング:オフ </summary>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>線スムージング:弱 </summary>
        Public Const GraphicOutline_Low As String = "Low"
        ''' <summary>線スムージング:中 </summary>
        Public Const GraphicOutline_Middle As String = "Middle"
        ''' <summary>線スムージング:強 </summary>
        Public Const GraphicOutline_High As String = "High"
#End Region

#Region "Property"
        ''' <summary>コンテンツリストを設定、取得します </summary>
        ''' <value>CContentSettingCollection</value>
        ''' <returns>CContentSettingCollection</returns>
        ''' <remarks></remarks>
        Public Property ContentSettingList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection)
                ' Replaces the collection reference as given, so caller and object share one
                ' collection. Copy and Equals call methods on it, so a Nothing collection makes
                ' both throw.
                myContentSettingList = Value
            End Set
            Get
                Return myContentSettingList
            End Get
        End Property
        ''' <summary>件名リストを設定、取得します </summary>
        ''' <value>CSubjectSettingCollection</value>
        ''' <returns>CSubjectSettingCollection</returns>
        ''' <remarks></remarks>
        Public Property SubjectSettingList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection)
                ' Shares the collection reference like ContentSettingList; Copy and Equals
                ' dereference it.
                mySubjectSettingList = Value
            End Set
            Get
                Return mySubjectSettingList
            End Get
        End Property
        ''' <summary>プレフィックスリストを設定、取得します </summary>
        ''' <value>CPrefixSettingCollection</value>
        ''' <returns>CPrefixSettingCollection</returns>
        ''' <remarks></remarks>
        Public Property PrefixSettingList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection)
                ' Shares the collection reference; Copy and Equals dereference it.
                myPrefixSettingList = Value
            End Set
            Get
                Return myPrefixSettingList
            End Get
        End Property
        ''' <summary>サフィックスリストを設定、取得します </summary>
        ''' <value>CSuffixSettingCollection</value>
        ''' <returns>CSuffixSettingCollection</returns>
        ''' <remarks></remarks>
        Public Property SuffixSettingList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
                ' Shares the collection reference; Copy and Equals dereference it.
                mySuffixSettingList = Value
            End Set
            Get
                Return mySuffixSettingList
            End Get
        End Property
        ''' <summary>プリント名を設定、取得します </summary>
        ''' <value>CPrintInSending</value>
        ''' <returns>CPrintInSending</returns>
        ''' <remarks></remarks>
        Public Property PrintInSending() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrintInSending
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPrintInSending)
                ' Shares the nested object reference; Copy and Equals dereference it.
                myPrintInSending = Value
            End Set
            Get
                Return myPrintInSending
            End Get
        End Property

        ''' <summary> 機能設定を設定、取得します </summary>
        ''' <value>CScanPermanentFunction</value>
        ''' <returns>CScanPermanentFunction</returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction)
                ' The XmlElement attribute names the XML element Function. Renaming the property
                ' leaves the XML format unchanged, but changing ElementName breaks reading data
                ' written with the old name.
                myScanFunction = Value
            End Set
            Get
                Return myScanFunction
            End Get
        End Property

        ''' <summary>標準設定を設定、取得します </summary>
        ''' <value>CScanDefault</value>
        ''' <returns>CScanDefault</returns>
        ''' <remarks></remarks>
        Public Property ScanDefault() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanDefault
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanDefault)
                ' Shares the nested object reference; Copy and Equals dereference it.
                myScanDefault = Value
            End Set
            Get
                Return myScanDefault
            End Get
        End Property
        ''' <summary>白黒圧縮を設定、取得します</summary>
        ''' <value>String (CompressMono_Mmr,CompressMono_Mh)</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CompressMono() As String
            Set(ByVal Value As String)
                ' Stored without checks. It starts at CompressMono_Mmr, and CompressMono_Mh is the
                ' other listed value.
                myCompressMono = Value
            End Set
            Get
                Return myCompressMono
            End Get
        End Property

        ''' <summary>JPEG圧縮を設定、取得します</summary>
        ''' <value>string（CompressJpeg_Low,CompressJpeg_Standard,CompressJpeg_High)</value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public Property CompressJpeg() As String
            Set(ByVal Value As String)
                ' CompressJpeg and CompactPdfQuality use the same three texts, "Low", "Standard"
                ' and "High", so the stored string alone does not show which constant set it came
                ' from. Both start at "Standard".
                myCompressJpeg = Value
            End Set
            Get
                Return myCompressJpeg
            End Get
        End Property

        ''' <summary>コンパクトPDF画質を設定、取得します</summary>
        ''' <value>string（CompactPdfQuality_Low,CompactPdfQuality_Standard,CompactPdfQuality_High)</value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public Property CompactPdfQuality() As String
            Set(ByVal Value As String)
                ' Stored without checks. The initial value is CompactPdfQuality_Standard, whose
                ' text is also CompressJpeg_Standard.
                myCompactPdfQuality = Value
            End Set
            Get
                Return myCompactPdfQuality
            End Get
        End Property

        ''' <summary>USBメモリへ保存設定を設定、取得します </summary>
        ''' <value>CScanToUsb</value>
        ''' <returns>CScanToUsb</returns>
        ''' <remarks></remarks>
        Public Property ScanToUsb() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanToUsb
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanToUsb)
                ' Shares the nested object reference; Copy and Equals dereference it.
                myScanToUsb = Value
            End Set
            Get
                Return myScanToUsb
            End Get
        End Property
        ''' <summary>コンパクトPDF作成時の設定を設定、取得します </summary>
        ''' <value>string （CompactPDFOperationSetting_ImageQuality,CompactPDFOperationSetting_Speed）</value>
        ''' <returns>string</returns>
        Public Property CompactPDFOperationSetting() As String
            Set(ByVal Value As String)
                ' Starts at CompactPDFOperationSetting_ImageQuality. Its other value, "Speed", is
                ' the same text as OcrSetting_Speed.
                myCompactPDFOperationSetting = Value
            End Set
            Get
                Return myCompactPDFOperationSetting
            End Get
        End Property

        ''' <summary> OCR設定を設定、取得します </summary>
        ''' <value>string </value>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        Public Property OcrSetting() As String
            Set(ByVal Value As String)
                ' Stored without checks. It starts at OcrSetting_Speed, and OcrSetting_Precision
                ' is the other declared value.
                myOcrSetting = Value
            End Set
            Get
                Return myOcrSetting
            End Get
        End Property
        ''' <summary>検索可能なPDF作成設定の言語リストを設定、取得します </summary>
        ''' <value>CSearchablePdfLanguageCollection</value>
        ''' <returns>CSearchablePdfLanguageCollection</returns>
        Public Property SearchablePdfLanguageList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection)
                ' Shares the collection reference; Copy and Equals dereference it.
                mySearchablePdfLanguageList = Value
            End Set
            Get
                Return mySearchablePdfLanguageList
            End Get
        End Property

        ''' <summary>Web最適化PDFを設定、取得します</summary>
        ''' <value>string (Off/On)</value>
        ''' <returns>string</returns>
        Public Property LinearizedPdf() As [String]
            Set(ByVal Value As [String])
                ' Writes the field that IsLinearizedPdf reads. Only "On" reads as True there, and
                ' an empty value is turned into "On" on the next IsLinearizedPdf read.
                myLinearizedPdf = Value
            End Set
            Get
                Return myLinearizedPdf
            End Get
        End Property

        ''' <summary>
        ''' PDFA変換設定を設定、取得します。
        ''' </summary>
        ''' <value>string (Off/Pdf_A_1a/Pdf_A_1b)</value>
        ''' <returns>string</returns>
        Public Property Pdf_A() As [String]
            Set(ByVal Value As [String])
                ' Starts at Pdf_A_1a. The off value is the text "Off", the same text that
                ' LinearizedPdf_Off and GraphicOutline_Off hold.
                myPdf_A = Value
            End Set
            Get
                Return myPdf_A
            End Get
        End Property

        ''' <summary>図柄の線スムージングを設定、取得します</summary>
        ''' <value>string（Off / Low / Middle / High) </value>
        ''' <returns>string</returns>
        Public Property GraphicOutline() As [String]
            Set(ByVal Value As [String])
                ' Expected texts are the four GraphicOutline constants, Off, Low, Middle and High,
                ' with Off as the starting value. Nothing here rejects other text.
                myGraphicOutline = Value
            End Set
            Get
                Return myGraphicOutline
            End Get
        End Property
        ''' <summary>ファイル名一括指定設定を設定、取得します</summary>
        ''' <value>CScanFileNameSetting</value>
        ''' <returns>CScanFileNameSetting</returns>
        ''' <remarks></remarks>
        Public Property ScanFileNameSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting)
                ' Shares the nested object reference; Copy and Equals dereference it.
                myScanFileNameSetting = Value
            End Set
            Get
                Return myScanFileNameSetting
            End Get
        End Property
        ''' <summary> 検索可能なPDFのファイル名設定を設定、取得します </summary>
        ''' <value>CSearchablePdfFileNameCreate</value>
        ''' <returns>CSearchablePdfFileNameCreate</returns>
        Public Property SearchablePdfFileNameCreate() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate)
                ' Shares the nested object reference; Copy and Equals dereference it.
                mySearchablePdfFileNameCreate = Value
            End Set
            Get
                Return mySearchablePdfFileNameCreate
            End Get
        End Property
        ''' <summary>プレビュー設定を設定、取得します</summary>
        ''' <value>CPreview</value>
        ''' <returns>CPreview</returns>
        Public Property Preview() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPreview
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CPreview)
                ' Shares the nested object reference; Copy and Equals dereference it.
                myPreview = Value
            End Set
            Get
                Return myPreview
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "Copy,Equals"
        ''' <summary>
        ''' このオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScan
            ' All twenty properties are reassigned below, so the fresh instance's defaults do not
            ' survive into the copy.
            Dim objNew As New CScan

            With objNew
                ' Collections are duplicated through their own Copy rather than by sharing the
                ' reference. A Nothing collection on this side throws here.
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .PrintInSending = PrintInSending.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                ' Strings are assigned directly; they are immutable, so sharing them links nothing
                ' between the two objects.
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                .CompactPDFOperationSetting = CompactPDFOperationSetting
                .ScanToUsb = ScanToUsb.Copy
                ' The assignment order differs from the field order, but each setter only stores
                ' its own field, so the order has no effect.
                .Pdf_A = Pdf_A
                .LinearizedPdf = LinearizedPdf
                .OcrSetting = OcrSetting
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy
                .GraphicOutline = GraphicOutline
                .ScanFileNameSetting = ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = SearchablePdfFileNameCreate.Copy
                .Preview = Preview.Copy
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' obj と現在のオブジェクトが等しいかどうかを確認します。 
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> 指定された Object が現在の Object と等しい場合は true、それ以外の場合は false </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing. Twenty properties are compared, and the method returns
            ' False at the first mismatch without checking the rest.
            With objInfo

                'ContentSettingList
                If ContentSettingList.Equals(.ContentSettingList) = False Then
                    Return False
                End If
                'SubjectSettingList
                If SubjectSettingList.Equals(.SubjectSettingList) = False Then
                    Return False
                End If
                'PrefixSettingList
                If PrefixSettingList.Equals(.PrefixSettingList) = False Then
                    Return False
                End If
                'SuffixSettingList
                If SuffixSettingList.Equals(.SuffixSettingList) = False Then
                    Return False
                End If
                'PrintInSending
                If PrintInSending.Equals(.PrintInSending) = False Then
                    Return False
                End If
                'ScanFunction
                If ScanFunction.Equals(.ScanFunction) = False Then
                    Return False
                End If
                'ScanDefault
                If ScanDefault.Equals(.ScanDefault) = False Then
                    Return False
                End If
                'CompressMono
                If CompressMono.Equals(.CompressMono) = False Then
                    ' Ordinal, case-sensitive comparison: "Mmr" and "mmr" count as different.
                    Return False
                End If
                'CompressJpeg
                If CompressJpeg.Equals(.CompressJpeg) = False Then
                    Return False
                End If
                'CompactPdfQuality
                If CompactPdfQuality.Equals(.CompactPdfQuality) = False Then
                    Return False
                End If
                'ScanToUsb
                If ScanToUsb.Equals(.ScanToUsb) = False Then
                    Return False
                End If
                'CompactPDFOperationSetting
                If CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) = False Then
                    Return False
                End If

                'Pdf-A
                If Pdf_A.Equals(.Pdf_A) = False Then
                    Return False
                End If

                'LinearizedPdf
                If LinearizedPdf.Equals(.LinearizedPdf) = False Then
                    ' The stored text is compared, so "" and "On" differ here even though
                    ' IsLinearizedPdf reports True for both. They become equal once
                    ' IsLinearizedPdf has been read on the empty side, which rewrites it to "On".
                    Return False
                End If
                'OcrSetting
                If OcrSetting.Equals(.OcrSetting) = False Then
                    Return False
                End If

                'SearchablePdfLanguageList
                If SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then
                    Return False
                End If

                'GraphicOutline
                If GraphicOutline.Equals(.GraphicOutline) = False Then
                    Return False
                End If

                'ScanFileNameSetting
                If ScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then
                    Return False
                End If
                'SearchablePdfFileNameCreate
                If SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then
                    Return False
                End If
                'Preview
                If Preview.Equals(.Preview) = False Then
                    Return False
                End If

            End With
            ' Reached only when all twenty properties matched.
            Return True
        End Function
#End Region

#Region "メディナログに使用する為、付与した"
        ''' <summary>Web最適化PDFを設定、取得します</summary>
        ''' <value>True / False</value>
        ''' <returns>True / False</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Set(ByVal Value As Boolean)
                ' Maps True to LinearizedPdf_On and False to LinearizedPdf_Off, so this path only
                ' stores one of those two texts.
                If Value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
            Get
                ' Nothing or empty is replaced by LinearizedPdf_On, the field's initial value, and
                ' written back. Reading this property can therefore change what LinearizedPdf and
                ' Equals see later.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If
                ' Only an exact, case-sensitive "On" gives True. "Off", "on" or any other text
                ' returns False.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

    End Class
End Namespace
