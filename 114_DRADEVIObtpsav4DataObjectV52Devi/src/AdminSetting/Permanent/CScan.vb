' Holds the permanent scan administration settings as one object that the XmlSerializer reads and
' writes under the type name Scan. The object combines nested setting objects and collections with
' string-coded options, whose intended values are the public constants. Every field starts with a
' default, either a new nested object or one of the constants, so a freshly constructed instance
' is fully populated. Copy builds a new instance and replaces each member, and Equals walks the
' same nineteen members in the same order, stopping at the first difference. IsLinearizedPdf is an
' unserialized Boolean view over the LinearizedPdf string.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>情報の基本</summary>
    <System.Xml.Serialization.XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "定数"
        ''' <summary>白黒2値圧縮データ形式 MMR</summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>白黒2値圧縮データ形式 MH</summary>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>カラー、グレーJPEG圧縮率 低</summary>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>カラー、グレーJPEG圧縮率 中</summary>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>カラー、グレーJPEG圧縮率 高</summary>
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>コンパクトPDF画質 低</summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>コンパクトPDF画質 標準</summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>コンパクトPDF画質 高</summary>
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>PDFファイル形式 PDF/A-1a</summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>PDFファイル形式 PDF/A-1b</summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>PDFファイル形式 Off</summary>
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>「PDF　高速表示」 する</summary>
        Public Const LinearizedPdf_On As String = "On"
        ''' <summary>「PDF　高速表示」 しない</summary>
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>OCR設定 速度優先</summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>OCR設定 精度優先</summary>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>グラフィック輪郭カット Off</summary>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>グラフィック輪郭カット 低</summary>
        Public Const GraphicOutline_Low As String = "Low"
        ''' <summary>グラフィック輪郭カット 中</summary>
        Public Const GraphicOutline_Middle As String = "Middle"
        ''' <summary>グラフィック輪郭カット 高</summary>
        Public Const GraphicOutline_High As String = "High"
#End Region

#Region "Property定義"
        ' メンバ変数
        Private myContentSettingList As New CContentSettingCollection
        ''' <summary>プリント設定リスト</summary>
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get

            Set(ByVal value As CContentSettingCollection)
                ' The setter stores the value as given, without copying or checking it. Copy and
                ' Equals call members on every nested object, so none of these properties may be
                ' set to Nothing.
                myContentSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Each nested object field is created with New, so its getter returns a usable default
        ''' object until a setter or deserialization replaces it.
        ''' </summary>
        Private mySubjectSettingList As New CSubjectSettingCollection
        ''' <summary>標題設定リスト</summary>
        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get

            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Private myPrefixSettingList As New CPrefixSettingCollection
        ''' <summary>登録接頭辞設定リスト</summary>
        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get

            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Private mySuffixSettingList As New CSuffixSettingCollection
        ''' <summary>登録接尾辞設定リスト</summary>
        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get

            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Private myPrintInSending As New CPrintInSending
        ''' <summary>送信プリント設定リスト</summary>
        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get

            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' The property below is written to XML as the element Function, not ScanFunction, so
        ''' renaming the property leaves the XML unchanged while changing the attribute does not.
        ''' </summary>
        Private myScanFunction As New CScanPermanentFunction
        ''' <summary>ファンクション情報</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get

            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Private myScanDefault As New CScanDefault
        ''' <summary>デフォルト設定</summary>
        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get

            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Mmr. The setter accepts any string, so keeping the value among the
        ''' CompressMono_ constants is left to callers.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        ''' <summary>白黒2値圧縮データ形式</summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get

            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Standard. The same text Standard also serves CompactPdfQuality, so a value
        ''' alone does not show which option it belongs to.
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard
        ''' <summary>カラー、グレーJPEG圧縮率</summary>
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get

            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Standard from the CompactPdfQuality_ group, whose values Low, Standard and
        ''' High match those of the JPEG group.
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        ''' <summary>コンパクトPDF画質</summary>
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get

            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property

        Private myScanToUsb As New CScanToUsb
        ''' <summary>USB保存設定（スキャンゲート）</summary>
        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get

            Set(ByVal value As CScanToUsb)
                myScanToUsb = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to Speed; the only other value this class defines is Precision.
        ''' </summary>
        Private myOcrSetting As String = OcrSetting_Speed
        ''' <summary>各種PDF設定：OCR設定</summary>
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get

            Set(ByVal value As String)
                myOcrSetting = value
            End Set
        End Property

        Private mySearchablePdfLanguageList As New CSearchablePdfLanguageCollection
        ''' <summary>各種PDF設定：サーチャブルPDF作成機能言語設定</summary>
        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get

            Set(ByVal value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        ''' <summary>高速化PDF　（※本項目は和英両仕向でフィールド非表示）</summary>
        Private myLinearizedPdf As String = LinearizedPdf_On

        ''' <summary>PDFファイル形式</summary>
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property
        ''' <summary>
        ''' Although it is declared after its property, this field is still set to Pdf_A_1a at
        ''' construction, because field initializers run in the constructor whatever their position
        ''' in the class.
        ''' </summary>
        Private myPdf_A As String = Pdf_A_1a

        ''' <summary>グラフィック輪郭カット　（※本項目は和英両仕向でフィールド非表示）</summary>
        Private myGraphicOutline As String = GraphicOutline_Off

        ''' <summary>PDF　高速表示</summary>
        Public Property LinearizedPdf() As String
            Get
                ' Returns the stored text as it is, which may be empty or Nothing if set so.
                ' IsLinearizedPdf treats both as On and rewrites the field when read.
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        ''' <summary>グラフィック輪郭カット</summary>
        Public Property GraphicOutline() As String
            Get
                ' Defaults to Off, one of the four GraphicOutline_ values Off, Low, Middle and
                ' High.
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
        End Property

        Private myScanFileNameSetting As New CScanFileNameSetting
        ''' <summary>スキャンファイル設定</summary>
        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal value As CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property

        Private mySearchablePdfFileNameCreate As New CSearchablePdfFileNameCreate
        ''' <summary>サーチャブルPDF作成機能ファイル名生成</summary>
        Public Property SearchablePdfFileNameCreate() As CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Private myPreview As New CPreview
        ''' <summary>プレビュー設定</summary>
        Public Property Preview() As CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal value As CPreview)
                myPreview = value
            End Set
        End Property
#End Region

#Region "機能"
        ''' <summary>複製作成</summary>
        Public Function Copy() As CScan

            ' New CScan first builds default members, and each one is then replaced below. Nested
            ' objects take the result of their own Copy, while strings are assigned directly
            ' because .NET strings cannot be changed in place.
            Dim objInfo As New CScan
            With objInfo

                '■配下の内容をコピー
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
                ' Pdf_A is assigned before LinearizedPdf here. The order has no effect, because
                ' each setter only stores its own field.
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy()
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()
                .Preview = Me.Preview.Copy()

            End With

            Return objInfo

        End Function

        ''' <summary>インスタンスの内容比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean

            ' objInfo must not be Nothing: the With block reads its members, so Nothing raises a
            ' NullReferenceException. Because this is Overloads rather than Overrides, it runs
            ' only when the argument is typed CScan, and calls through Object.Equals still compare
            ' references.
            With objInfo

                '■配下の内容比較
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False
                ' Each nested object delegates to its own Equals, so what counts as equal there is
                ' decided by that type.
                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then Return False
                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False
                ' String members call Equals on Me's value, so a Nothing string raises an
                ' exception instead of returning False. The comparison is ordinal and
                ' case-sensitive, so Off and off differ.
                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then Return False
                If Not Me.Pdf_A.Equals(.Pdf_A) Then Return False
                ' The stored text is compared here, so an unset value and On differ, even though
                ' IsLinearizedPdf reports True for both until its getter rewrites the unset one.
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                If Not Me.OcrSetting.Equals(.OcrSetting) Then Return False
                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then Return False
                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False
                If Not Me.Preview.Equals(.Preview) Then Return False

            End With

            ' Reached only when all nineteen members compared above match.
            Return True

        End Function
#End Region

        ''' <summary>「PDF　高速表示」の設定状態（On：True，Off：False）</summary>
        ''' <remarks>なぜかモデルでYes/Noを反転して使用しているため，モデル上のプロパティは直接触らずに，
        ''' 情報クラス最上位階層でその逆を持つプロパティを定義し，演算を繰り返す．</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get

                'OFFの時はデフォルト値がないため
                If String.IsNullOrEmpty(Me.myLinearizedPdf) Then
                    ' Reading the property writes On into the field when it is Nothing or empty,
                    ' so a get changes what LinearizedPdf, Equals and serialization see
                    ' afterwards. For example, with the field Nothing, IsLinearizedPdf returns
                    ' True and LinearizedPdf then reads On.
                    Me.myLinearizedPdf = LinearizedPdf_On
                End If

                ' Only the exact text On yields True. Off, any other value, or a different case
                ' such as on yields False.
                If Me.myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)

                ' The setter writes only On or Off, so after any set the field is never empty.
                If value Then
                    Me.myLinearizedPdf = LinearizedPdf_On
                Else
                    Me.myLinearizedPdf = LinearizedPdf_Off
                End If

            End Set

        End Property

    End Class

End Namespace
