' Holds the scan admin settings: lists of content, subject, prefix and suffix settings; nested
' Parameter objects for sending, functions, defaults, USB, OCR languages, file naming and preview;
' and string options for compression and PDF output. It is serialized under the XML type name
' Scan, and ScanFunction is written as the element Function. Copy and Equals each handle the same
' nineteen members, so any member added to the class must be added to both. String options take
' their defaults from the constants in the field initializers, and IsLinearizedPdf exposes
' LinearizedPdf as a Boolean that is excluded from XML.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent
	''' <summary>
	''' クラス		：CScan
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Scan")> _
	Public Class CScan

#Region "定数定義"

        ''' <summary>モノクロ2値圧縮方式 MMR</summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>モノクロ2値圧縮方式 MH</summary>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>カラー・グレースケール圧縮方式 低圧縮</summary>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>カラー・グレースケール圧縮方式 標準</summary>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>カラー・グレースケール圧縮方式 高圧縮</summary>
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>コンパクトさ優先</summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>標準</summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>画質優先</summary>
        Public Const CompactPdfQuality_High As String = "High"

		''' <summary>PDF/A-1aビューア</summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>PDF/A-1bビューア</summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
		''' <summary>OFF</summary>
		Public Const Pdf_A_Off As String = "Off"
		
		''' <summary>リニアライズPDF ON</summary>
		Public Const LinearizedPdf_On As String = "On"
		''' <summary>リニアライズPDF OFF</summary>
		Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>検索可能PDF(OCR)の精度 速度優先</summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>精度優先</summary>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>オフ</summary>
		Public Const GraphicOutline_Off As String = "Off"
		''' <summary>低</summary>
		Public Const GraphicOutline_Low As String = "Low"
		''' <summary>中</summary>
		Public Const GraphicOutline_Middle As String = "Middle"
		''' <summary>高</summary>
		Public Const GraphicOutline_High As String = "High"
#End Region

#Region "Private変数定義"
		'内容設定リスト
		Public Property ContentSettingList() As Parameter.CContentSettingCollection
			Get
				Return myContentSettingList
			End Get
			Set(ByVal Value As Parameter.CContentSettingCollection)
				myContentSettingList = Value
			End Set
		End Property
		''' <summary>
		''' Every collection and nested object is created with New in its initializer, so a newly
		''' constructed CScan has no Nothing members for Copy and Equals to dereference, unless a
		''' setter later assigns Nothing.
		''' </summary>
		Private myContentSettingList As New Parameter.CContentSettingCollection

		'件名設定リスト
		Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
			Get
				Return mySubjectSettingList
			End Get
			Set(ByVal Value As Parameter.CSubjectSettingCollection)
				mySubjectSettingList = Value
			End Set
		End Property
		Private mySubjectSettingList As New Parameter.CSubjectSettingCollection

		'件名接頭語設定
		Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
			Get
				Return myPrefixSettingList
			End Get
			Set(ByVal Value As Parameter.CPrefixSettingCollection)
				myPrefixSettingList = Value
			End Set
		End Property
		Private myPrefixSettingList As New Parameter.CPrefixSettingCollection

		'件名接尾語設定
		Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
			Get
				Return mySuffixSettingList
			End Get
			Set(ByVal Value As Parameter.CSuffixSettingCollection)
				mySuffixSettingList = Value
			End Set
		End Property
		Private mySuffixSettingList As New Parameter.CSuffixSettingCollection

		''' <summary>この機体から送信時 </summary>
		''' <remarks>この機体から送信時のプリント設定</remarks>
		Public Property PrintInSending() As Parameter.CPrintInSending
			Get
				Return myPrintInSending
			End Get
			Set(ByVal Value As Parameter.CPrintInSending)
				myPrintInSending = Value
			End Set
		End Property
		Private myPrintInSending As New Parameter.CPrintInSending

		''' <summary>スキャン機能設定 </summary>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement(ElementName:="Function")> _
		Public Property ScanFunction() As Parameter.CScanPermanentFunction
			Get
				Return myScanFunction
			End Get
			Set(ByVal Value As Parameter.CScanPermanentFunction)
				myScanFunction = Value
			End Set
		End Property
		Private myScanFunction As New Parameter.CScanPermanentFunction

		''' <summary>デフォルト設定 </summary>
		''' <remarks></remarks>
		Public Property ScanDefault() As Parameter.CScanDefault
			Get
				Return myScanDefault
			End Get
			Set(ByVal Value As Parameter.CScanDefault)
				myScanDefault = Value
			End Set
		End Property
		Private myScanDefault As New Parameter.CScanDefault

		'モノクロ2値圧縮方式
		Public Property CompressMono() As String
			Get
				Return myCompressMono
			End Get
			Set(ByVal Value As String)
				myCompressMono = Value
			End Set
		End Property
        ''' <summary>
        ''' Defaults to Mmr. The setter accepts any string, so a value outside the CompressMono
        ''' constants is stored unchanged.
        ''' </summary>
        Private myCompressMono As String = CScan.CompressMono_Mmr

		'カラー/グレースケール圧縮方式
		Public Property CompressJpeg() As String
			Get
				Return myCompressJpeg
			End Get
			Set(ByVal Value As String)
				myCompressJpeg = Value
			End Set
		End Property
        ''' <summary>
        ''' Defaults to Standard, one of the three CompressJpeg constants.
        ''' </summary>
        Private myCompressJpeg As String = CScan.CompressJpeg_Standard

        '高圧縮PDFの品質（旧型式名:コンパクトPDFの品質）
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to Standard. The CompactPdfQuality constants hold the same strings as the
        ''' CompressJpeg ones ("Low", "Standard", "High"), so a stored value alone does not show
        ''' which setting it belongs to.
        ''' </summary>
        Private myCompactPdfQuality As String = CScan.CompactPdfQuality_Standard

        '直接記憶媒体保存
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property
        Private myScanToUsb As New Parameter.CScanToUsb

        '検索可能PDF(OCR)の精度
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to Speed, the first of the two OcrSetting constants.
        ''' </summary>
        Private myOcrSetting As String = CScan.OcrSetting_Speed

        '検索可能PDF(OCR)の対応言語リスト
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property
        ''' <summary>
        ''' Like the other collections, the OCR language list is copied and compared through its own
        ''' Copy and Equals.
        ''' </summary>
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection

		'リニアライズPDF
		Public Property LinearizedPdf() As String
			Get
				Return myLinearizedPdf
			End Get
			Set(ByVal Value As String)
				myLinearizedPdf = Value
			End Set
		End Property
		''' <summary>
		''' Defaults to On, the same value that IsLinearizedPdf substitutes for Nothing or empty.
		''' </summary>
		Private myLinearizedPdf As String = CScan.LinearizedPdf_On

		'PDF/A形式
		Public Property Pdf_A() As String
			Get
				Return myPdf_A
			End Get
			Set(ByVal Value As String)
				myPdf_A = Value
			End Set
		End Property
        ''' <summary>
        ''' Defaults to the PDF/A-1a value. Pdf_A_Off is the same "Off" string used by
        ''' LinearizedPdf_Off and GraphicOutline_Off.
        ''' </summary>
        Private myPdf_A As String = CScan.Pdf_A_1a

		'グラフィックアウトライン
		Public Property GraphicOutline() As String
			Get
				Return myGraphicOutline
			End Get
			Set(ByVal Value As String)
				myGraphicOutline = Value
			End Set
		End Property
		''' <summary>
		''' Written as a literal, but it equals GraphicOutline_Off, so the default is the Off level.
		''' </summary>
		Private myGraphicOutline As String = "Off"

		'ファイル名称設定
		Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
			Get
				Return myScanFileNameSetting
			End Get
			Set(ByVal Value As Parameter.CScanFileNameSetting)
				myScanFileNameSetting = Value
			End Set
		End Property
		Private myScanFileNameSetting As New Parameter.CScanFileNameSetting

		'検索可能PDFファイル名
		Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
			Get
				Return mySearchablePdfFileNameCreate
			End Get
			Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = Value
			End Set
		End Property
        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate

		'PREVIEW
		Public Property Preview() As Parameter.CPreview
			Get
				Return myPreview
			End Get
			Set(ByVal Value As Parameter.CPreview)
				myPreview = Value
			End Set
		End Property
		Private myPreview As New Parameter.CPreview
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CScan
			' The twelve nested objects and collections are replaced by the results of their own
			' Copy; the seven string options are assigned directly, which is enough because .NET
			' strings are immutable.
			Dim dest As New CScan
			With dest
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
			Return dest
        End Function
#End Region

#Region "Equalsメソッド"
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CScan) As Boolean
			' objInfo and every member on Me must be non-Nothing, since each line calls Equals on
			' one of them; a string property set to Nothing makes this throw. Strings compare
			' ordinally and case-sensitively, and the first mismatch returns False.
			With objInfo
                If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
				If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False
				If Me.CompressMono.Equals(.CompressMono) = False Then Return False
				If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
				If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
                If Me.ScanToUsb.Equals(.ScanToUsb) = False Then Return False
				If Me.Pdf_A.Equals(.Pdf_A) = False Then Return False
				If Me.LinearizedPdf.Equals(.LinearizedPdf) = False Then Return False
                If Me.OcrSetting.Equals(.OcrSetting) = False Then Return False
                If Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then Return False
                If Me.GraphicOutline.Equals(.GraphicOutline) = False Then Return False
				If Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then Return False
                If Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then Return False
                If Me.Preview.Equals(.Preview) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "個々のコンポーネント"
		''' <summary>
		''' Kept out of XML so only the LinearizedPdf string is serialized; the two cannot disagree
		''' because both read and write the same field.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsLinearizedPdf() As Boolean
			Get
				' Unlike the CPower flags, a Nothing or empty value is normalized to "On", not
				' "Off", and is stored back, so reading this flag can change LinearizedPdf.
				If (String.IsNullOrEmpty(Me.myLinearizedPdf)) Then Me.myLinearizedPdf = CScan.LinearizedPdf_On

				' Only the exact string "On" gives True; for example "Off", "on" or "ON" give
				' False.
				If (Me.myLinearizedPdf.Equals(CScan.LinearizedPdf_On)) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' The setter always stores one of the two LinearizedPdf constants.
				If (value) Then
					Me.myLinearizedPdf = CScan.LinearizedPdf_On
				Else
					Me.myLinearizedPdf = LinearizedPdf_Off
				End If
			End Set
		End Property
#End Region

	End Class

End Namespace
