' Carries the device's permanent scan settings as one XML-serializable object, with XML type name
' "Scan". It holds collections for address, subject, prefix and suffix text; nested objects for
' sending, function, defaults, USB, file naming, searchable PDF and preview; and string options
' for compression, PDF variants, OCR and prefix/suffix selection. Each string option has a set of
' Public Const values and a default, but the setters accept any text. Copy clones the nested
' objects through their Copy and assigns strings directly. Equals walks all 21 members in order
' and returns at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 本体スキャン設定クラス
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "宛名設定"
        ''' <summary>
        ''' Created eagerly, like every collection and nested object here. Copy and Equals call
        ''' methods on these members directly, so assigning Nothing to any of them makes both throw
        ''' NullReferenceException.
        ''' </summary>
        Private myContentSettingList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
        ''' <summary>
        ''' 宛名設定
        ''' </summary>
        Public Property ContentSettingList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property
#End Region

#Region "件名設定"
        ''' <summary>
        ''' Created eagerly and cloned through its own Copy, so the subject list is never shared
        ''' between copies.
        ''' </summary>
        Private mySubjectSettingList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
        ''' <summary>
        ''' 件名設定
        ''' </summary>
        Public Property SubjectSettingList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property
#End Region

#Region "接頭語設定"
        ''' <summary>
        ''' Created eagerly. It is serialized, copied and compared separately from the suffix list.
        ''' </summary>
        Private myPrefixSettingList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
        ''' <summary>
        ''' 接頭語設定
        ''' </summary>
        Public Property PrefixSettingList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property
#End Region

#Region "接尾語設定"
        ''' <summary>
        ''' Created eagerly, and cloned and compared through its own Copy and Equals.
        ''' </summary>
        Private mySuffixSettingList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
        ''' <summary>
        ''' 接尾語設定
        ''' </summary>
        Public Property SuffixSettingList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property
#End Region

#Region "送信中の印刷"
        ''' <summary>
        ''' Created eagerly; PrintInSending takes part in both Copy and Equals.
        ''' </summary>
        Private myPrintInSending As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrintInSending
        ''' <summary>
        ''' 送信中の印刷設定
        ''' </summary>
        Public Property PrintInSending() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The XmlElement attribute on the property names the XML element "Function", not
        ''' "ScanFunction". Renaming the property does not change the XML, and an element named
        ''' "ScanFunction" would not bind to it.
        ''' </summary>
        Private myScanFunction As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction
        ''' <summary>
        ''' スキャン機能
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly; ScanDefault takes part in both Copy and Equals.
        ''' </summary>
        Private myScanDefault As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanDefault
        ''' <summary>
        ''' スキャン初期値クラス
        ''' </summary>
        Public Property ScanDefault() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanDefault)
                myScanDefault = value
            End Set
        End Property

#Region "モノクロ２値方法(CompressMono)"
        ''' <summary>MMR</summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>MH</summary>
        Public Const CompressMono_Mh As String = "Mh"
        ''' <summary>
        ''' Starts as "Mmr". The setter does not restrict the value to the two constants.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        ''' <summary>
        ''' コンプレス(モノ2値)
        ''' </summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property
#End Region

#Region "JPEG形式(CompressJPEG)"
        ''' <summary>Low</summary>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>Standard</summary>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>High</summary>
        Public Const CompressJpeg_High As String = CompactPdfQuality_High
        ''' <summary>
        ''' Starts as "Standard". CompressJpeg_High is defined as CompactPdfQuality_High, so its
        ''' value is "High", and changing that constant changes both option sets.
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard
        ''' <summary>
        ''' コンプレス(JPEG)
        ''' </summary>
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property
#End Region

#Region "コンパクトPDF:品質優先/ファイルサイズ優先(CompactPdfQuality)"
        ''' <summary>Low</summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>Standard</summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>High</summary>
        Public Const CompactPdfQuality_High As String = "High"
        ''' <summary>
        ''' Starts as "Standard". Its three values are the same text as the CompressJpeg values, so
        ''' the two options share "Low", "Standard" and "High".
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        ''' <summary>
        ''' コンパクトPDF:品質優先/ファイルサイズ優先
        ''' </summary>
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property
#End Region

#Region "Scan to USB"
        ''' <summary>
        ''' Created eagerly; ScanToUsb takes part in both Copy and Equals.
        ''' </summary>
        Private myScanToUsb As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanToUsb

        ''' <summary>
        ''' Scan to USB属性
        ''' </summary>
        Public Property ScanToUsb() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property
#End Region

#Region "コンパクトPDF:軽量 品質/速度優先(CompactPDFOperationSetting)"
        ''' <summary>品質優先</summary>
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        ''' <summary>速度優先</summary>
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"
        ''' <summary>
        ''' Starts as "ImageQuality". Nothing stops other text from being set.
        ''' </summary>
        Private myCompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality

        ''' <summary>
        ''' コンパクトPDF:軽量 品質/速度優先
        ''' </summary>
        Public Property CompactPDFOperationSetting() As String
            Get
                Return myCompactPDFOperationSetting
            End Get
            Set(ByVal Value As String)
                myCompactPDFOperationSetting = Value
            End Set
        End Property
#End Region

#Region "接頭語・接尾語"
        ''' <summary>None</summary>
        Public Const PrefixSuffixDefaultNo_None As String = "None"
        ''' <summary>No1</summary>
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        ''' <summary>No2</summary>
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        ''' <summary>No3</summary>
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        ''' <summary>No4</summary>
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        ''' <summary>No5</summary>
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        ''' <summary>No6</summary>
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        ''' <summary>No7</summary>
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        ''' <summary>No8</summary>
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        ''' <summary>
        ''' Starts as "None". Nine constants are offered ("None" and "No1" to "No8"), but none of
        ''' them is enforced.
        ''' </summary>
        Private myPrefixSuffixDefaultNo As String = PrefixSuffixDefaultNo_None
        ''' <summary>
        ''' 接頭語・接尾語選定ボタン
        ''' </summary>
        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return myPrefixSuffixDefaultNo
            End Get
            Set(ByVal Value As String)
                myPrefixSuffixDefaultNo = Value
            End Set
        End Property

#End Region

#Region "OCR設定（Speed/Precision）"
        ''' <summary>Speed</summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>Precision</summary>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>
        ''' Starts as the literal "Speed", the same text as OcrSetting_Speed but not tied to it, so
        ''' changing the constant would not change this default.
        ''' </summary>
        Private myOcrSetting As String = "Speed"
        ''' <summary>
        ''' OCR設定（Speed/Precision）
        ''' </summary>
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Created eagerly; the language collection is cloned and compared through its own Copy and
        ''' Equals.
        ''' </summary>
        Private mySearchablePdfLanguageList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
        ''' <summary>
        ''' 検索可能なPDFで使用することができる言語の設定
        ''' </summary>
        Public Property SearchablePdfLanguageList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property

#Region "リニアライズド PDF(LinearizedPdf)"
        ''' <summary>On</summary>
        Public Const LinearizedPdf_On As String = "On"
        ''' <summary>Off</summary>
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>
        ''' リニアライズド PDF
        ''' </summary>
        Public Property LinearizedPdf() As String
            Get
                ' Reads a field that is declared after the property, which VB allows. The field's
                ' position does not affect its initial value.
                Return myLinearizedPdf
            End Get
            Set(ByVal Value As String)
                myLinearizedPdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "On". IsLinearizedPdf reads and writes this same field.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
#End Region

#Region "PDF/A設定（Pdf_A）"
        ''' <summary>Oneの設定</summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>Twoの設定</summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>Offの設定</summary>
        Public Const Pdf_A_Off As String = "Off"
        ''' <summary>
        ''' PDF/A設定（Pdf_A）
        ''' </summary>
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal Value As String)
                myPdf_A = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Pdf_A_1a", so PDF/A begins switched on rather than at Pdf_A_Off.
        ''' </summary>
        Private myPdf_A As String = Pdf_A_1a
#End Region

#Region "グラフィックアウトライン（GraphicOutline）"
        ''' <summary>Offの設定</summary>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>Lowの設定</summary>
        Public Const GraphicOutline_Low As String = "Low"
        ''' <summary>Middleの設定</summary>
        Public Const GraphicOutline_Middle As String = "Middle"
        ''' <summary>Highの設定</summary>
        Public Const GraphicOutline_High As String = "High"
        ''' <summary>
        ''' グラフィックアウトライン（GraphicOutline）
        ''' </summary>
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal Value As String)
                myGraphicOutline = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as the literal "Off", the same text as GraphicOutline_Off but not tied to it.
        ''' </summary>
        Private myGraphicOutline As String = "Off"
#End Region
#Region "スキャンファイル名固定文字"
        ''' <summary>
        ''' Created eagerly; ScanFileNameSetting takes part in both Copy and Equals.
        ''' </summary>
        Private myScanFileNameSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting
        ''' <summary>
        ''' スキャンファイル名固定文字(Prefix)
        ''' </summary>
        Public Property ScanFileNameSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CScanFileNameSetting)
                myScanFileNameSetting = Value
            End Set
        End Property

#End Region

#Region "検索可能なPDFのファイルの作成（SearchablePdfFileNameCreate）"
        ''' <summary>
        ''' Created eagerly; SearchablePdfFileNameCreate takes part in both Copy and Equals.
        ''' </summary>
        Private mySearchablePdfFileNameCreate As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate
        ''' <summary>
        ''' 検索可能なPDFのファイルの作成（SearchablePdfFileNameCreate）
        ''' </summary>
        Public Property SearchablePdfFileNameCreate() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = Value
            End Set
        End Property
#End Region

#Region "プレビュー設定"
        ''' <summary>
        ''' Created eagerly; Preview takes part in both Copy and Equals.
        ''' </summary>
        Private myPreview As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPreview
        Public Property Preview() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPreview)
                myPreview = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' デフォルトコンストラクタ 
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 内容をコピーする処理
        ''' </summary>
        Public Function Copy() As CScan

            ' Every one of the 21 properties is overwritten below, so the constructor's defaults
            ' never reach the copy.
            Dim objInfo As New CScan

#Region "各クラスにコピーを依頼"
            With objInfo
                ' Collections and nested objects are cloned through their own Copy so the copy
                ' does not share them. Strings are assigned directly, which is enough because they
                ' are immutable.
                .ContentSettingList = ContentSettingList.Copy()
                .SubjectSettingList = SubjectSettingList.Copy()
                .PrefixSettingList = PrefixSettingList.Copy()
                .SuffixSettingList = SuffixSettingList.Copy()
                .PrintInSending = PrintInSending.Copy()
                .ScanFunction = ScanFunction.Copy()
                .ScanDefault = ScanDefault.Copy()
                ' These strings are shared with the original without harm, because reassigning one
                ' on either object does not affect the other.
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
#End Region

            Return objInfo
        End Function

        ''' <summary>
        ''' 2つのオブジェクトを比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>objInfoに値がある場合のみ比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean

#Region "各クラスに比較を依頼"

            ' objInfo must not be Nothing. Because this is an Overloads taking CScan, calls
            ' through an Object-typed reference still use Object.Equals.
            With objInfo

                If ContentSettingList.Equals(.ContentSettingList) = False Then
                    Return False
                End If

                If SubjectSettingList.Equals(.SubjectSettingList) = False Then
                    Return False
                End If

                If PrefixSettingList.Equals(.PrefixSettingList) = False Then
                    Return False
                End If

                If SuffixSettingList.Equals(.SuffixSettingList) = False Then
                    Return False
                End If

                If PrintInSending.Equals(.PrintInSending) = False Then
                    Return False
                End If

                If ScanFunction.Equals(.ScanFunction) = False Then
                    Return False
                End If

                If ScanDefault.Equals(.ScanDefault) = False Then
                    Return False
                End If

                ' String members are compared ordinally and case-sensitively, so "mmr" differs
                ' from "Mmr". A Nothing string on this side throws; a Nothing string only on
                ' objInfo's side gives False.
                If CompressMono.Equals(.CompressMono) = False Then
                    Return False
                End If

                If CompressJpeg.Equals(.CompressJpeg) = False Then
                    Return False
                End If

                If CompactPdfQuality.Equals(.CompactPdfQuality) = False Then
                    Return False
                End If

                If ScanToUsb.Equals(.ScanToUsb) = False Then
                    Return False
                End If

                If PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo) = False Then
                    Return False
                End If

                If CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) = False Then
                    Return False
                End If

                If Pdf_A.Equals(.Pdf_A) = False Then
                    Return False
                End If

                If LinearizedPdf.Equals(.LinearizedPdf) = False Then
                    Return False
                End If

                If OcrSetting.Equals(.OcrSetting) = False Then
                    Return False
                End If

                If SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then
                    Return False
                End If

                If GraphicOutline.Equals(.GraphicOutline) = False Then
                    Return False
                End If

                If ScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then
                    Return False
                End If

                If SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then
                    Return False
                End If

                If Preview.Equals(.Preview) = False Then
                    Return False
                End If

            End With

#End Region

            ' Reached only when all 21 members match.
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only LinearizedPdf is serialized.
        ''' </summary>
        <XmlIgnore()> _
            Public Property IsLinearizedPdf() As Boolean
            Get
                ' Nothing or "" is rewritten to "On" in the field itself, so an empty value reads
                ' as True and LinearizedPdf afterwards returns "On". This default is the opposite
                ' of the "Off" default used by CPower's Is* properties.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If

                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                End If
                ' Reached for any text other than exactly "On". For example, "off" or "Yes" give
                ' False and are left unchanged.
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the constants LinearizedPdf_On or LinearizedPdf_Off.
                If (value) Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
    End Class
End Namespace
