' Holds the permanent scan settings as one XML type named Scan. It has collections for content,
' subject, prefix, suffix and searchable-PDF language, and nested objects for send-time printing,
' scan function (serialized as element Function), defaults, USB scan, file naming and preview.
' String members code choices for compression, PDF output, skew, OCR and graphic outline. The
' public constants list the string values used as defaults and by IsLinearizedPdf, but the
' properties accept any string. The constructor fills all twenty-two members, Copy deep-copies
' nested objects while sharing strings, and Equals checks every member in turn. Only
' IsLinearizedPdf gives a Boolean view, and it is kept out of XML.
Namespace AdminSetting.Permanent

	''' <summary>
	''' Sets the XML type name to Scan instead of the class name.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Scan")> _
	Public Class CScan
		''' <summary>原稿内容設定（スキャン）(コピー)</summary>
		Private myContentSettingList As Parameter.CContentSettingCollection
		''' <summary>高機能スキャン機能　件名設定リスト(マスタ)</summary>
		Private mySubjectSettingList As Parameter.CSubjectSettingCollection
		''' <summary>高機能スキャン機能　プレフィックス設定</summary>
		Private myPrefixSettingList As Parameter.CPrefixSettingCollection
		''' <summary>高機能スキャン機能　サフィックス設定</summary>
		Private mySuffixSettingList As Parameter.CSuffixSettingCollection
		''' <summary>プレフィックス/サフィックス使用設定</summary>
		Private myPrefixSuffixDefaultNo As String

		''' <summary>送信時印刷</summary>
		Private myPrintInSending As Parameter.CPrintInSending
		''' <summary>スキャン(送信）機能設定 </summary>
		Private myScanFunction As Parameter.CScanPermanentFunction
		''' <summary>スキャン機能デフォルト設定</summary>
		Private myScanDefault As Parameter.CScanDefault
		''' <summary>圧縮形式２値(Mono)設定</summary>
		Private myCompressMono As String
		''' <summary>圧縮形式(JPEG)の設定</summary>
		Private myCompressJpeg As String
		''' <summary>スキャンした時の圧縮方式の選択設定。(Compact PDF)</summary>
		Private myCompactPdfQuality As String
		''' <summary>USB　メモリーへのスキャン を行います。 コピー元にて抽出</summary>
		Private myScanToUsb As Parameter.CScanToUsb

		''' <summary>CompactPdfを使用しない場合の設定</summary>
		Private myCompactPDFOperationSetting As String
		''' <summary>ADFスキュー設定</summary>
		Private myADFSkewSetting As String
		''' <summary>Pdf_A設定</summary>
		Private myPdf_A As String
		''' <summary>LinearizedPDF設定</summary>
		Private myLinearizedPdf As String
		''' <summary>OCR設定（スキャン時）</summary>
		Private myOcrSetting As String
		''' <summary>検索文字列(OCR)情報リストクラス</summary>
		Private mySearchablePdfLanguageList As Parameter.CSearchablePdfLanguageCollection
		''' <summary>Graphic Outline</summary>
		Private myGraphicOutline As String
		''' <summary>スキャンファイル名設定</summary>
		Private myScanFileNameSetting As Parameter.CScanFileNameSetting
		''' <summary>検索可能なPDF生成時のファイル名作成設定</summary>
		Private mySearchablePdfFileNameCreate As Parameter.CSearchablePdfFileNameCreate
		''' <summary>プレビュー設定（コピー）</summary>
		Private myPreview As Parameter.CPreview

		''' <summary>圧縮形式２値(Mono)設定</summary>
		Public Const CompressMono_Mmr As String = "Mmr"
		''' <summary>圧縮形式２値(Mono)設定</summary>
		Public Const CompressMono_Mh As String = "Mh"

		''' <summary>圧縮形式(JPEG)設定(画質優先)</summary>
		Public Const CompressJpeg_Low As String = "Low"
		''' <summary>圧縮形式(JPEG)設定(標準）</summary>
		Public Const CompressJpeg_Standard As String = "Standard"
		''' <summary>圧縮形式(JPEG)設定(画質最大)</summary>
		Public Const CompressJpeg_High As String = "High"

		''' <summary>Compact PDF時の画質設定（画質優先）</summary>
		Public Const CompactPdfQuality_Low As String = "Low"
		''' <summary>Compact PDF時の画質設定（標準）</summary>
		Public Const CompactPdfQuality_Standard As String = "Standard"
		''' <summary>Compact PDF時の画質設定（画質最大）</summary>
		Public Const CompactPdfQuality_High As String = "High"

		''' <summary>CompactPdfを使わない設定（画質優先）</summary>
		Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
		''' <summary>CompactPdfを使わない設定（高速化優先）</summary>
		Public Const CompactPDFOperationSetting_Speed As String = "Speed"

		''' <summary>ADFスキュー設定（ON）</summary>
		Public Const ADFSkewSetting_On As String = "On"
		''' <summary>ADFスキュー設定（Off）</summary>
		Public Const ADFSkewSetting_Off As String = "Off"
		''' <summary>ADFスキュー設定（Auto）</summary>
		Public Const ADFSkewSetting_Auto As String = "Auto"

		''' <summary>プレフィックス/サフィックス使用設定（設定無し）</summary>
		Public Const PrefixSuffixDefaultNo_None As String = "None"
		''' <summary>プレフィックス/サフィックス使用設定（No1）</summary>
		Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
		''' <summary>プレフィックス/サフィックス使用設定（No2）</summary>
		Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
		''' <summary>プレフィックス/サフィックス使用設定（No3）</summary>
		Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
		''' <summary>プレフィックス/サフィックス使用設定（No4）</summary>
		Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
		''' <summary>プレフィックス/サフィックス使用設定（No5）</summary>
		Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
		''' <summary>プレフィックス/サフィックス使用設定（No6）</summary>
		Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
		''' <summary>プレフィックス/サフィックス使用設定（No7）</summary>
		Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
		''' <summary>プレフィックス/サフィックス使用設定（No8）</summary>
		Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

		''' <summary>Pdf_A設定 Ver.1a</summary>
		Public Const Pdf_A_1a As String = "Pdf_A_1a"
		''' <summary>Pdf_A設定 Ver.1b</summary>
		Public Const Pdf_A_1b As String = "Pdf_A_1b"
		''' <summary>Pdf_A設定 Off</summary>
		Public Const Pdf_A_Off As String = "Off"

		''' <summary>LinearizedPDF設定 On</summary>
		Public Const LinearizedPdf_On As String = "On"
		''' <summary>LinearizedPDF設定 Off</summary>
		Public Const LinearizedPdf_Off As String = "Off"

		''' <summary>OCR設定(処理速度優先)</summary>
		Public Const OcrSetting_Speed As String = "Speed"
		''' <summary>OCR設定(認識精度優先)</summary>
		Public Const OcrSetting_Precision As String = "Precision"

		''' <summary>Graphic Outlineの設定（Graphic Outline無し）</summary>
		Public Const GraphicOutline_Off As String = "Off"
		''' <summary>Graphic Outlineの設定（Graphic Outline低）</summary>
		Public Const GraphicOutline_Low As String = "Low"
		''' <summary>Graphic Outlineの設定（Graphic Outline中）</summary>
		Public Const GraphicOutline_Middle As String = "Middle"
		''' <summary>Graphic Outlineの設定（Graphic Outline高）</summary>
		Public Const GraphicOutline_High As String = "High"

		''' <summary>
		''' 原稿内容設定（スキャン）の取得または設定を行います
		''' </summary>
		Public Property ContentSettingList() As Parameter.CContentSettingCollection
			Get
				Return Me.myContentSettingList
			End Get
			Set(ByVal Value As Parameter.CContentSettingCollection)
				Me.myContentSettingList = Value
			End Set
		End Property

		''' <summary>
		''' 高機能スキャン機能　件名設定リスト(マスタ)の取得または設定を行います
		''' </summary>
		Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
			Get
				Return mySubjectSettingList
			End Get
			Set(ByVal Value As Parameter.CSubjectSettingCollection)
				mySubjectSettingList = Value
			End Set
		End Property

		''' <summary>
		''' 高機能スキャン機能　プレフィックス設定の取得または設定を行います
		''' </summary>
		Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
			Get
				Return myPrefixSettingList
			End Get
			Set(ByVal Value As Parameter.CPrefixSettingCollection)
				myPrefixSettingList = Value
			End Set
		End Property

		''' <summary>
		''' 高機能スキャン機能　サフィックス設定の取得または設定を行います
		''' </summary>
		Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
			Get
				Return mySuffixSettingList
			End Get
			Set(ByVal Value As Parameter.CSuffixSettingCollection)
				mySuffixSettingList = Value
			End Set
		End Property

		''' <summary>
		''' 印刷送信時の印刷の取得または設定を行います
		''' </summary>
		Public Property PrintInSending() As Parameter.CPrintInSending
			Get
				Return Me.myPrintInSending
			End Get
			Set(ByVal Value As Parameter.CPrintInSending)
				Me.myPrintInSending = Value
			End Set
		End Property

		''' <summary>
		''' スキャン(送信）機能設定の取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(ElementName:="Function")> _
		Public Property ScanFunction() As Parameter.CScanPermanentFunction
			Get
				Return Me.myScanFunction
			End Get
			Set(ByVal Value As Parameter.CScanPermanentFunction)
				Me.myScanFunction = Value
			End Set
		End Property

		''' <summary>
		''' スキャン機能デフォルト設定の取得または設定を行います
		''' </summary>
		Public Property ScanDefault() As Parameter.CScanDefault
			Get
				Return Me.myScanDefault
			End Get
			Set(ByVal Value As Parameter.CScanDefault)
				Me.myScanDefault = Value
			End Set
		End Property

		''' <summary>
		''' 圧縮形式２値(Mono)設定を行います
		''' </summary>
		Public Property CompressMono() As String
			Get
				Return Me.myCompressMono
			End Get
			Set(ByVal Value As String)
				Me.myCompressMono = Value
			End Set
		End Property

		''' <summary>
		''' 圧縮形式(JPEG)設定を行います
		''' </summary>
		Public Property CompressJpeg() As String
			Get
				Return Me.myCompressJpeg
			End Get
			Set(ByVal Value As String)
				Me.myCompressJpeg = Value
			End Set
		End Property

		''' <summary>
		''' 圧縮方式の選択設定を行います
		''' </summary>
		Public Property CompactPdfQuality() As String
			Get
				Return Me.myCompactPdfQuality
			End Get
			Set(ByVal Value As String)
				Me.myCompactPdfQuality = Value
			End Set
		End Property

		''' <summary>
		''' USB　メモリーへのスキャン情報の取得または設定を行います
		''' </summary>
		Public Property ScanToUsb() As Parameter.CScanToUsb
			Get
				Return Me.myScanToUsb
			End Get
			Set(ByVal Value As Parameter.CScanToUsb)
				Me.myScanToUsb = Value
			End Set
		End Property

		''' <summary>
		''' CompactPDFOperationSettinの取得または設定を行います
		''' </summary>
		Public Property CompactPDFOperationSetting() As String
			Get
				Return Me.myCompactPDFOperationSetting
			End Get
			Set(ByVal Value As String)
				Me.myCompactPDFOperationSetting = Value
			End Set
		End Property


		''' <summary>
		''' ADFスキュー設定の取得または設定を行います
		''' </summary>
		Public Property ADFSkewSetting() As String
			Get
				Return Me.myADFSkewSetting
			End Get
			Set(ByVal Value As String)
				Me.myADFSkewSetting = Value
			End Set
		End Property

		''' <summary>
		''' プレフィックス/サフィックス使用設定の取得または設定を行います
		''' </summary>
		Public Property PrefixSuffixDefaultNo() As String
			Get
				Return Me.myPrefixSuffixDefaultNo
			End Get
			Set(ByVal Value As String)
				Me.myPrefixSuffixDefaultNo = Value
			End Set
		End Property

		''' <summary>
		''' OCR設定の取得または設定を行います
		''' </summary>
		Public Property OcrSetting() As String
			Get
				Return Me.myOcrSetting
			End Get
			Set(ByVal Value As String)
				Me.myOcrSetting = Value
			End Set
		End Property

		''' <summary>
		''' 検索文字列(OCR)情報リストの取得または設定を行います
		''' </summary>
		Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
			Get
				Return Me.mySearchablePdfLanguageList
			End Get
			Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
				Me.mySearchablePdfLanguageList = Value
			End Set
		End Property

		''' <summary>
		''' LinearizedPDF設定の取得または設定を行います
		''' </summary>
		Public Property LinearizedPdf() As String
			Get
				Return Me.myLinearizedPdf
			End Get
			Set(ByVal Value As String)
				Me.myLinearizedPdf = Value
			End Set
		End Property

		''' <summary>
		''' Pdf_A設定の取得または設定を行います
		''' </summary>
		Public Property Pdf_A() As String
			Get
				Return Me.myPdf_A
			End Get
			Set(ByVal Value As String)
				Me.myPdf_A = Value
			End Set
		End Property

		''' <summary>
		''' Graphic Outlineの取得または設定を行います
		''' </summary>
		Public Property GraphicOutline() As String
			Get
				Return Me.myGraphicOutline
			End Get
			Set(ByVal Value As String)
				Me.myGraphicOutline = Value
			End Set
		End Property

		''' <summary>
		''' スキャンファイル名設定情報の取得または設定を行います
		''' </summary>
		Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
			Get
				Return Me.myScanFileNameSetting
			End Get
			Set(ByVal Value As Parameter.CScanFileNameSetting)
				Me.myScanFileNameSetting = Value
			End Set
		End Property

		''' <summary>
		''' 検索可能なPDF生成時のファイル名作成設定の取得または設定を行います
		''' </summary>
		Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
			Get
				Return mySearchablePdfFileNameCreate
			End Get
			Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
				mySearchablePdfFileNameCreate = Value
			End Set
		End Property

		''' <summary>
		''' プレビュー設定（コピー）の取得または設定を行います
		''' </summary>
		Public Property Preview() As Parameter.CPreview
			Get
				Return myPreview
			End Get
			Set(ByVal Value As Parameter.CPreview)
				Me.myPreview = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Every collection and nested object is created here. Copy and Equals later call
			' methods on each of them without checking, so each must stay non-Nothing.
			Me.myContentSettingList = New Parameter.CContentSettingCollection
			Me.mySubjectSettingList = New Parameter.CSubjectSettingCollection
			Me.myPrefixSettingList = New Parameter.CPrefixSettingCollection
			Me.mySuffixSettingList = New Parameter.CSuffixSettingCollection
			Me.myPrintInSending = New Parameter.CPrintInSending
			Me.myScanFunction = New Parameter.CScanPermanentFunction
			Me.myScanDefault = New Parameter.CScanDefault
			' The mono compression default is MMR, and both JPEG compression and Compact PDF
			' quality start at Standard.
			Me.myCompressMono = CompressMono_Mmr
			Me.myCompressJpeg = CompressJpeg_Standard
			Me.myCompactPdfQuality = CompactPdfQuality_Standard
			Me.myScanToUsb = New Parameter.CScanToUsb
			' Compact PDF operation starts at ImageQuality and ADF skew at On, and
			' PrefixSuffixDefaultNo is None, so no numbered prefix/suffix is selected.
			Me.myCompactPDFOperationSetting = CompactPDFOperationSetting_ImageQuality
			Me.myADFSkewSetting = ADFSkewSetting_On
			Me.myPrefixSuffixDefaultNo = PrefixSuffixDefaultNo_None
			' OCR starts at Speed, which favours processing speed, and graphic outline starts at
			' Off.
			Me.myOcrSetting = OcrSetting_Speed
			' An empty language collection is created, so Copy and Equals can call its methods on
			' a new object.
			Me.mySearchablePdfLanguageList = New Parameter.CSearchablePdfLanguageCollection
			Me.myGraphicOutline = GraphicOutline_Off
			' PDF output starts as PDF/A-1a with linearization On. On is also the value
			' IsLinearizedPdf writes when it finds the field empty.
			Me.myPdf_A = Pdf_A_1a
			Me.myLinearizedPdf = LinearizedPdf_On
			Me.myScanFileNameSetting = New Parameter.CScanFileNameSetting
			Me.mySearchablePdfFileNameCreate = New Parameter.CSearchablePdfFileNameCreate
			Me.myPreview = New Parameter.CPreview
		End Sub

		''' <summary>
		''' クローン作成メソッド
		''' </summary>
		Public Function Copy() As CScan
			' The new object's defaults from the constructor are overwritten by the twenty-two
			' assignments below.
			Dim objCopy As New CScan
			' Collections and nested objects are copied through their own Copy methods, so
			' changing the clone's lists does not affect this object.
			objCopy.ContentSettingList = Me.ContentSettingList.Copy()
			objCopy.SubjectSettingList = Me.SubjectSettingList.Copy()
			objCopy.PrefixSettingList = Me.PrefixSettingList.Copy()
			objCopy.SuffixSettingList = Me.SuffixSettingList.Copy()
			objCopy.PrintInSending = Me.PrintInSending.Copy()
			objCopy.ScanFunction = Me.ScanFunction.Copy()
			objCopy.ScanDefault = Me.ScanDefault.Copy()
			' String members are assigned directly because .NET strings are immutable, so sharing
			' them is harmless.
			objCopy.CompressMono = Me.CompressMono
			objCopy.CompressJpeg = Me.CompressJpeg
			objCopy.CompactPdfQuality = Me.CompactPdfQuality
			objCopy.ScanToUsb = Me.ScanToUsb.Copy()
			objCopy.PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
			objCopy.CompactPDFOperationSetting = Me.CompactPDFOperationSetting
			objCopy.ADFSkewSetting = Me.ADFSkewSetting
			' Pdf_A and LinearizedPdf are copied as raw strings, so an empty LinearizedPdf stays
			' empty in the clone until IsLinearizedPdf is read.
			objCopy.Pdf_A = Me.Pdf_A
			objCopy.LinearizedPdf = Me.LinearizedPdf
			objCopy.OcrSetting = Me.OcrSetting
			objCopy.SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy()
			objCopy.GraphicOutline = Me.GraphicOutline
			objCopy.ScanFileNameSetting = Me.ScanFileNameSetting.Copy()
			objCopy.SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()
			objCopy.Preview = Me.Preview.Copy()
			Return objCopy
		End Function

		''' <summary>
		''' 同値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True：一致　False：不一致</returns>
		Public Function Equals(ByVal objInfo As CScan) As Boolean
			' objInfo must be non-Nothing, and so must every member of this object, because each
			' check calls Equals on it.
			With objInfo
				' Collections and nested objects are judged by their own Equals, so whatever rule
				' those classes apply (for example, to item order) decides the result here.
				If Not (Me.ContentSettingList.Equals(.ContentSettingList)) Then
					Return False
				End If
				If Not (Me.SubjectSettingList.Equals(.SubjectSettingList)) Then
					Return False
				End If
				If Not (Me.PrefixSettingList.Equals(.PrefixSettingList)) Then
					Return False
				End If
				If Not (Me.SuffixSettingList.Equals(.SuffixSettingList)) Then
					Return False
				End If
				If Not (Me.PrintInSending.Equals(.PrintInSending)) Then
					Return False
				End If
				If Not (Me.ScanFunction.Equals(.ScanFunction)) Then
					Return False
				End If
				If Not (Me.ScanDefault.Equals(.ScanDefault)) Then
					Return False
				End If
				' From here on, strings are compared with String.Equals, which is ordinal and
				' case-sensitive. For example, "Standard" and "standard" differ, and "Mmr" matches
				' only "Mmr".
				If Not (Me.CompressMono.Equals(.CompressMono)) Then
					Return False
				End If
				If Not (Me.CompressJpeg.Equals(.CompressJpeg)) Then
					Return False
				End If
				If Not (Me.CompactPdfQuality.Equals(.CompactPdfQuality)) Then
					Return False
				End If
				If Not (Me.ScanToUsb.Equals(.ScanToUsb)) Then
					Return False
				End If
				If Not (Me.PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo)) Then
					Return False
				End If
				If Not (Me.CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting)) Then
					Return False
				End If
				If Not (Me.ADFSkewSetting.Equals(.ADFSkewSetting)) Then
					Return False
				End If
				' Pdf_A_Off and LinearizedPdf_Off share the text Off, but each member is compared
				' only with the same member of objInfo.
				If Not (Me.Pdf_A.Equals(.Pdf_A)) Then
					Return False
				End If
				If Not (Me.LinearizedPdf.Equals(.LinearizedPdf)) Then
					Return False
				End If
				If Not (Me.OcrSetting.Equals(.OcrSetting)) Then
					Return False
				End If
				If Not (Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList)) Then
					Return False
				End If
				If Not (Me.GraphicOutline.Equals(.GraphicOutline)) Then
					Return False
				End If
				If Not (Me.ScanFileNameSetting.Equals(.ScanFileNameSetting)) Then
					Return False
				End If
				If Not (Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate)) Then
					Return False
				End If
				If Not (Me.Preview.Equals(.Preview)) Then
					Return False
				End If
			End With
			' Reached only when all twenty-two members matched. Comparing an object with itself
			' also ends here, as long as no member is Nothing.
			Return True
		End Function

		''' <summary>
		''' LinearizedPDF設定の取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsLinearizedPdf() As Boolean
			Get
				' Nothing or "" is rewritten to On, while the CPower flags default to Off. Reading
				' the property therefore writes to the field: an object holding "" changes to "On"
				' and returns True. After that, Equals against an object still holding "" returns
				' False.
				If String.IsNullOrEmpty(Me.myLinearizedPdf) Then
					Me.myLinearizedPdf = "On"
				End If
				' Only the exact text On gives True; "Off", "on" or any other text gives False.
				If Me.myLinearizedPdf.Equals(LinearizedPdf_On) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter stores the class constants, so after any write the field is exactly
				' On or Off.
				If Value Then
					Me.myLinearizedPdf = LinearizedPdf_On
				Else
					Me.myLinearizedPdf = LinearizedPdf_Off
				End If
			End Set
		End Property

	End Class
End Namespace
