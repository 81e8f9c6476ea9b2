' Holds the scanning settings: nested Parameter objects and collections for content, subject,
' prefix, suffix, defaults, file naming and similar groups. It also holds string fields, each
' meant to take one of the constant values declared at the top. The XmlType attribute sets the XML
' type name to Scan, and the XmlElement attribute on ScanFunction writes it as Function.
' IsLinearizedPdf adds a Boolean view that the serializer ignores. Copy creates a new CScan from
' the members' own Copy methods and shared strings, and Equals compares the same twenty-two
' members.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>スキャン機能関連設定</summary>
    <System.Xml.Serialization.XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "定数定義"

        '---- 圧縮形式 ----
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>
        ''' CompressMono takes Mmr or Mh and starts at Mmr.
        ''' </summary>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' The JPEG compression levels share their text with the compact PDF quality levels below.
        ''' A stored "Low" therefore means something only together with the property it came from.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        '---- コンパクトpdf品質設定 ----
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>コンパクトpdf設定：画質優先</summary>
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        ''' <summary>コンパクトpdf設定：スピード優先</summary>
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        '---- ADFスキュー補正設定 ----
        Public Const ADFSkewSetting_On As String = "On"
        ''' <summary>
        ''' ADFSkewSetting has three states (On, Off and Auto), so unlike LinearizedPdf it has no
        ''' Boolean view. It starts at On.
        ''' </summary>
        Public Const ADFSkewSetting_Off As String = "Off"
        Public Const ADFSkewSetting_Auto As String = "Auto"

        '---- プレフィックス・サフィックスデフォルト番号 ----
        Public Const PrefixSuffixDefaultNo_None As String = "None"
        ''' <summary>
        ''' PrefixSuffixDefaultNo takes None or one of eight numbered choices, No1 to No8, and
        ''' starts at None.
        ''' </summary>
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        '---- PDF/A設定 ----
        ''' <summary>PDF/A設定：PDF/A 1a</summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>PDF/A設定：PDF/A 1b</summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>
        ''' This Off has the same text as several other Off constants in this class. The Pdf_A field
        ''' starts at Pdf_A_1a, not at Off.
        ''' </summary>
        Public Const Pdf_A_Off As String = "Off"

        '---- Linearized PDF ----
        Public Const LinearizedPdf_On As String = "On"
        ''' <summary>
        ''' These are the two values IsLinearizedPdf writes, and its getter returns True only for an
        ''' exact On.
        ''' </summary>
        Public Const LinearizedPdf_Off As String = "Off"

        '---- OCR処理優先 ----
        ''' <summary>OCR処理優先：スピード</summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>OCR処理優先：精度</summary>
        Public Const OcrSetting_Precision As String = "Precision"

        '---- グラフィックアウトライン ----
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>
        ''' GraphicOutline takes Off or one of three levels and starts at Off.
        ''' </summary>
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

#End Region

#Region "メンバ変数"
        ''' <summary>
        ''' Collections and nested settings are created up front because Copy and Equals call a
        ''' method on each member, so each needs an instance. A setter or the deserializer can still
        ''' replace them.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection '' <summary> コンテンツ設定一覧 </summary>
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection '' <summary> 件名設定一覧 </summary>
        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection '' <summary> プレフィックス設定一覧 </summary>
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection '' <summary> サフィックス設定 </summary>
        Private myPrefixSuffixDefaultNo As String = PrefixSuffixDefaultNo_None '' <summary> スキャンプレフィックス・サフィックスの初期選択 </summary>
        Private myPrintInSending As New Parameter.CPrintInSending '' <summary> Scan To Homeの送信と同時に紙に印刷設定 </summary>
        Private myScanFunction As New Parameter.CScanPermanentFunction  ''' <summary>機能</summary>
        Private myScanDefault As New Parameter.CScanDefault             ''' <summary>初期値</summary>
        ''' <summary>
        ''' Each string setting starts at a constant from its own group. For example, CompressJpeg
        ''' and CompactPdfQuality both start at Standard, Pdf_A at Pdf_A_1a and LinearizedPdf at On.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr '' <summary> モノクロ文書の圧縮 </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard '' <summary> グレースケール・カラー文書の圧縮 </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard '' <summary> コンパクトpdf品質設定 </summary>
        Private myScanToUsb As New Parameter.CScanToUsb  '' <summary> Usbメモリースキャン </summary>
        Private myCompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality '' <summary> コンパクトpdf設定 </summary>
        Private myADFSkewSetting As String = ADFSkewSetting_On '' <summary> ADFスキュー補正設定 </summary>
        Private myOcrSetting As String = OcrSetting_Speed '' <summary> OCR処理優先 </summary>
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection '' <summary> インストール済み検索可能なPDF言語 </summary>
        Private myGraphicOutline As String = GraphicOutline_Off '' <summary> グラフィックアウトライン </summary>
        Private myPdf_A As String = Pdf_A_1a '' <summary> PDF/A設定 </summary>
        ''' <summary>
        ''' LinearizedPdf starts at On, the same value IsLinearizedPdf substitutes for a blank
        ''' field, so a blank value and the default read alike.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On '' <summary> Linearized PDF </summary>
        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting '' <summary> スキャンファイル名設定 </summary>
        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate '' <summary> 検索可能なPDFファイル名自動作成 </summary>
        Private myPreview As New Parameter.CPreview 'MFPよりデータ移行が出来ないため初期化は行っていない '' <summary> プレビュー </summary>
#End Region

#Region "プロパティ"
        ''' <summary> コンテンツ設定一覧 </summary>
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Set(ByVal value As Parameter.CContentSettingCollection)
                ' The setter stores the collection reference without copying, so the caller and
                ' this object share it until Copy is used. Nothing is accepted, but Copy and
                ' Equals need a non-Nothing value.
                myContentSettingList = value
            End Set
            Get
                Return myContentSettingList
            End Get
        End Property

        ''' <summary> 件名設定一覧 </summary>
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Set(ByVal value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
            Get
                Return mySubjectSettingList
            End Get
        End Property

        ''' <summary> プレフィックス設定一覧 </summary>
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Set(ByVal value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
            Get
                Return myPrefixSettingList
            End Get
        End Property

        ''' <summary> サフィックス設定 </summary>
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Set(ByVal value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
            Get
                Return mySuffixSettingList
            End Get
        End Property

        ''' <summary> Scan To Homeの送信と同時に紙に印刷設定 </summary>
        Public Property PrintInSending() As Parameter.CPrintInSending
            Set(ByVal value As Parameter.CPrintInSending)
                myPrintInSending = value
            End Set
            Get
                Return myPrintInSending
            End Get
        End Property

        ''' <summary> 機能 </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Set(ByVal value As Parameter.CScanPermanentFunction)
                ' Because the XmlElement attribute sets ElementName, this member is serialized as
                ' an element named Function. Renaming the property would not change the XML.
                myScanFunction = value
            End Set
            Get
                Return myScanFunction
            End Get
        End Property

        ''' <summary> 初期値 </summary>
        Public Property ScanDefault() As Parameter.CScanDefault
            Set(ByVal value As Parameter.CScanDefault)
                myScanDefault = value
            End Set
            Get
                Return myScanDefault
            End Get
        End Property

        ''' <summary> モノクロ文書の圧縮 </summary>
        Public Property CompressMono() As String
            Set(ByVal value As String)
                ' Any text is stored as given, and nothing checks it against the constants above.
                myCompressMono = value
            End Set
            Get
                Return myCompressMono
            End Get
        End Property

        ''' <summary> グレースケール・カラー文書の圧縮 </summary>
        Public Property CompressJpeg() As String
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
            Get
                Return myCompressJpeg
            End Get
        End Property

        ''' <summary> コンパクトpdf品質設定 </summary>
        Public Property CompactPdfQuality() As String
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
            Get
                Return myCompactPdfQuality
            End Get
        End Property

        ''' <summary> Usbメモリースキャン </summary>
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Set(ByVal value As Parameter.CScanToUsb)
                myScanToUsb = value
            End Set
            Get
                Return myScanToUsb
            End Get
        End Property

        ''' <summary> コンパクトpdf設定 </summary>
        Public Property CompactPDFOperationSetting() As String
            Set(ByVal value As String)
                myCompactPDFOperationSetting = value
            End Set
            Get
                Return myCompactPDFOperationSetting
            End Get
        End Property

        ''' <summary> ADFスキュー補正設定 </summary>
        Public Property ADFSkewSetting() As String
            Set(ByVal value As String)
                myADFSkewSetting = value
            End Set
            Get
                Return myADFSkewSetting
            End Get
        End Property

        ''' <summary> スキャンプレフィックス・サフィックスの初期選択 </summary>
        Public Property PrefixSuffixDefaultNo() As String
            Set(ByVal value As String)
                myPrefixSuffixDefaultNo = value
            End Set
            Get
                Return myPrefixSuffixDefaultNo
            End Get
        End Property

        ''' <summary> OCR処理優先 </summary>
        Public Property OcrSetting() As String
            Set(ByVal value As String)
                myOcrSetting = value
            End Set
            Get
                Return myOcrSetting
            End Get
        End Property

        ''' <summary> インストール済み検索可能なPDF言語 </summary>
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Set(ByVal value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
            Get
                Return mySearchablePdfLanguageList
            End Get
        End Property

        ''' <summary> Linearized PDF </summary>
        Public Property LinearizedPdf() As String
            Set(ByVal value As String)
                ' This property shares its field with IsLinearizedPdf, so setting either one
                ' changes what the other returns.
                myLinearizedPdf = value
            End Set
            Get
                Return myLinearizedPdf
            End Get
        End Property

        ''' <summary> PDF/A設定 </summary>
        Public Property Pdf_A() As String
            Set(ByVal value As String)
                myPdf_A = value
            End Set
            Get
                Return myPdf_A
            End Get
        End Property

        ''' <summary> グラフィックアウトライン </summary>
        Public Property GraphicOutline() As String
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
            Get
                Return myGraphicOutline
            End Get
        End Property

        ''' <summary> スキャンファイル名設定 </summary>
        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Set(ByVal value As Parameter.CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
            Get
                Return myScanFileNameSetting
            End Get
        End Property

        ''' <summary> 検索可能なPDFファイル名自動作成 </summary>
        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Set(ByVal value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
            Get
                Return mySearchablePdfFileNameCreate
            End Get
        End Property

        ''' <summary> プレビュー </summary>
        Public Property Preview() As Parameter.CPreview
            Set(ByVal value As Parameter.CPreview)
                myPreview = value
            End Set
            Get
                Return myPreview
            End Get
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Copy メソッド"
        ''' <summary>
        ''' Nested members and collections are duplicated through their own Copy methods, and
        ''' strings are assigned directly. Each nested member must be non-Nothing, or its Copy call
        ''' throws. The assignment order differs from the field order, but that does not matter
        ''' because each setter only stores its value. A new field has to be added here and in
        ''' Equals.
        ''' </summary>
        Public Function Copy() As CScan
            Dim objBackup As New CScan
            objBackup.ContentSettingList = Me.ContentSettingList.Copy
            objBackup.SubjectSettingList = Me.SubjectSettingList.Copy
            objBackup.PrefixSettingList = Me.PrefixSettingList.Copy
            objBackup.SuffixSettingList = Me.SuffixSettingList.Copy
            objBackup.PrintInSending = Me.PrintInSending.Copy
            objBackup.ScanFunction = Me.ScanFunction.Copy
            objBackup.ScanDefault = Me.ScanDefault.Copy
            objBackup.CompressMono = Me.CompressMono
            objBackup.CompressJpeg = Me.CompressJpeg
            objBackup.CompactPdfQuality = Me.CompactPdfQuality
            objBackup.ScanToUsb = Me.ScanToUsb.Copy
            objBackup.PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
            objBackup.CompactPDFOperationSetting = Me.CompactPDFOperationSetting
            objBackup.ADFSkewSetting = Me.ADFSkewSetting
            objBackup.Pdf_A = Me.Pdf_A
            objBackup.LinearizedPdf = Me.LinearizedPdf
            objBackup.OcrSetting = Me.OcrSetting
            objBackup.SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
            objBackup.GraphicOutline = Me.GraphicOutline
            objBackup.ScanFileNameSetting = Me.ScanFileNameSetting.Copy
            objBackup.SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
            objBackup.Preview = Me.Preview.Copy
            Return objBackup
        End Function

        ''' <summary>
        ''' objInfo and every member on this side must be non-Nothing, because each check calls
        ''' Equals on the local value. A Nothing string on the objInfo side just yields False.
        ''' Strings compare by exact ordinal match, and the first difference returns False without
        ''' checking the remaining members.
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
                If Not ADFSkewSetting.Equals(.ADFSkewSetting) Then Return False
                If Not Pdf_A.Equals(.Pdf_A) Then Return False
                If Not LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                If Not OcrSetting.Equals(.OcrSetting) Then Return False
                If Not SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
                If Not GraphicOutline.Equals(.GraphicOutline) Then Return False
                If Not ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
                If Not SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False
                If Not Preview.Equals(.Preview) Then Return False
            End With
            ' This line is reached only when all twenty-two members matched.
            Return True
        End Function
#End Region

        ''' <summary>Linearized PDFの有無が社内インタフェース向けに変換された値を返す</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' A Nothing or empty field is rewritten to On before the test, so reading this
                ' property changes what LinearizedPdf later returns and serializes. For example,
                ' "" becomes "On" and the result is True. This is the opposite default from
                ' CPower's Is* getters, which fill blanks with Off.
                If String.IsNullOrEmpty(myLinearizedPdf) Then myLinearizedPdf = LinearizedPdf_On
                ' Only an exact "On" returns True. "Off" or any other text returns False and is
                ' kept as is.
                Return (myLinearizedPdf.Equals(LinearizedPdf_On))
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only On or Off, so any other text previously held in the field
                ' is replaced.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
    End Class
End Namespace
