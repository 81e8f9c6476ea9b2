' Holds the permanent scan settings as one XML type named Scan. These cover the subject, body,
' prefix and suffix collections, function and default settings, compression, PDF, OCR, USB, file
' name and preview options. Option Strict On rules out implicit narrowing conversions in this
' code. Each field starts from a non-Nothing default, so a new instance can be copied, compared
' and serialized directly. Copy and Equals walk all nineteen members, sending nested objects and
' collections to their own Copy and Equals and handling the string choices directly.
' IsLinearizedPdf is an XmlIgnore Boolean view that shares the LinearizedPdf string field.
Option Strict On
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' スキャン設定用クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region " Fields "

        ''' <summary>
        ''' The four setting lists are created empty here, so Copy and Equals can call into them on
        ''' a new instance without a Nothing check.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        Private myPrintInSending As New Parameter.CPrintInSending
        ''' <summary>
        ''' ScanFunction holds a CScanPermanentFunction, but the XmlElement attribute on its
        ''' property writes it to XML as an element named Function.
        ''' </summary>
        Private myScanFunction As New Parameter.CScanPermanentFunction
        Private myScanDefault As New Parameter.CScanDefault
        ''' <summary>
        ''' The string choices start at constants declared below: CompressMono at Mmr, CompressJpeg
        ''' and CompactPdfQuality at Standard, OcrSetting at Speed, GraphicOutline at Off, Pdf_A at
        ''' Pdf_A_1a and LinearizedPdf at On. A deserialized document that leaves an element out
        ''' keeps that default.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Private myCompressJpeg As String = CompressJpeg_Standard
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        Private myScanToUsb As New Parameter.CScanToUsb
        Private myOcrSetting As String = OcrSetting_Speed
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection
        ''' <summary>
        ''' Several constants share a string: "Off" is used for GraphicOutline, Pdf_A and
        ''' LinearizedPdf, and "Low", "Standard" and "High" are used for both CompressJpeg and
        ''' CompactPdfQuality. The stored value alone therefore does not tell which list it belongs
        ''' to; only the property holding it does.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off
        Private myPdf_A As String = Pdf_A_1a
        Private myLinearizedPdf As String = LinearizedPdf_On
        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate
        Private myPreview As New Parameter.CPreview

#End Region

#Region "Enum"

        ''' <summary>
        '''  圧縮方式[モノクロ]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mmr As String = "Mmr"

        ''' <summary>
        '''  圧縮方式[モノクロ]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        '''  圧縮方式[JPEG]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Low As String = "Low"

        ''' <summary>
        '''  圧縮方式[JPEG]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Standard As String = "Standard"

        ''' <summary>
        '''  圧縮方式[JPEG]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        '''  PDF品質(スモール)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Low As String = "Low"

        ''' <summary>
        '''  PDF品質(スモール)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Standard As String = "Standard"

        ''' <summary>
        '''  PDF品質(スモール)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>
        '''  PDF/A
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"

        ''' <summary>
        '''  PDF/A
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"

        ''' <summary>
        '''  PDF/A
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>
        '''  Webブラウザ閲覧モードPDF対応(LinearizedPDF)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LinearizedPdf_On As String = "On"

        ''' <summary>
        '''  Webブラウザ閲覧モードPDF対応(LinearizedPDF)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LinearizedPdf_Off As String = "Off"


        ''' <summary>
        '''  OCR設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OcrSetting_Speed As String = "Speed"


        ''' <summary>
        '''  OCR設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>
        '''  文書形式補正
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GraphicOutline_Off As String = "Off"

        ''' <summary>
        '''  文書形式補正
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GraphicOutline_Low As String = "Low"

        ''' <summary>
        '''  文書形式補正
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GraphicOutline_Middle As String = "Middle"

        ''' <summary>
        '''  文書形式補正
        ''' </summary>
        ''' <remarks></remarks>
        Public Const GraphicOutline_High As String = "High"


#End Region

#Region "Prototype"

        ''' <summary>
        ''' 件名本文設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 件名設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 接頭辞設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 接尾辞設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 片面原稿プリント設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

        ''' <summary>
        ''' 機能設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As Parameter.CScanDefault)
                myScanDefault = Value
            End Set
        End Property

        ''' <summary>
        ''' 圧縮方式[モノクロ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                ' The string setters store any value without checking it against the constants. A
                ' Nothing string makes Equals throw when the comparison reaches that field.
                myCompressMono = Value
            End Set
        End Property

        ''' <summary>
        ''' 圧縮方式[JPEG]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property

        ''' <summary>
        ''' PDF品質(スモール)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property

        ''' <summary>
        ''' USBメモリー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property

        ''' <summary>
        ''' OCR設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' OCR言語切替リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property

        ''' <summary>
        ''' Webブラウザ閲覧モード対応PDF(LinearizedPDF)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal Value As String)
                ' LinearizedPdf and IsLinearizedPdf share this field, so a write through either
                ' one is seen by the other.
                myLinearizedPdf = Value
            End Set
        End Property

        ''' <summary>
        ''' PDF/A
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal Value As String)
                myPdf_A = Value
            End Set
        End Property


        ''' <summary>
        ''' 文書形式補正
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal Value As String)
                myGraphicOutline = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanFileNameSettingコレクション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal Value As Parameter.CScanFileNameSetting)
                myScanFileNameSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' SearchablePdfFileNameCreate
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = Value
            End Set
        End Property

        ''' <summary>
        ''' プレビュー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Preview() As Parameter.CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal Value As Parameter.CPreview)
                myPreview = Value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Do Nothing
        End Sub


        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CScanのコピーオブジェクト</returns>
        ''' <remarks>CScanのコピーオブジェクトを生成</remarks>
        Public Function Copy() As CScan
            ' Copy starts from a new default instance and overwrites all nineteen members. Nested
            ' objects and collections come from their own Copy, so the result holds the instances
            ' those methods return. Strings are assigned as they are because .NET strings are
            ' immutable.
            Dim objCopy As New CScan
            With objCopy
                ' If any nested member has been set to Nothing, Copy throws here, because Copy is
                ' called on each one without a check.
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
                ' The assignment order differs from the field order, with Pdf_A before
                ' LinearizedPdf and OcrSetting. Each setter only stores its value, so the order
                ' has no effect.
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                .Preview = Me.Preview.Copy
            End With
            Return objCopy
        End Function


        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">CScanオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks>CScanオブジェクト同士の内容を比較</remarks>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing. Members are compared in sequence, and the first
            ' mismatch returns False. Nested members use their own Equals, and strings use
            ' ordinal, case-sensitive String.Equals, so a CompressJpeg of "standard" against
            ' "Standard" returns False.
            With objInfo
                '件名本文設定
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False
                '件名設定
                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                '接頭辞設定
                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then Return False
                '接尾辞設定
                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                '片面原稿プリント設定
                If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False
                '機能設定
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                '初期設定
                If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False
                '圧縮方式[モノクロ]
                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                '圧縮方式[JPEG]
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False
                'PDF品質(スモール)
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                'USBメモリー
                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then Return False
                'PDF/A
                If Not Me.Pdf_A.Equals(.Pdf_A) Then Return False
                'Webブラウザ閲覧モードPDF対応(LinearizedPDF)
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                'OCR設定
                If Not Me.OcrSetting.Equals(.OcrSetting) Then Return False
                'OCR言語切替設定
                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
                '文書形式補正
                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then Return False
                'ScanFileNameSettingコレクション
                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
                'SearchablePdfFileNameCreate
                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False
                'プレビュー設定
                If Not Me.Preview.Equals(.Preview) Then Return False

            End With
            '全項目が一致する場合はTrueを戻す
            Return True
        End Function

#End Region

#Region "Property"

        ''' <summary>
        ''' LinearizedPdfとBooleanの変換
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' A Nothing or empty LinearizedPdf is written back as On, matching the field
                ' default rather than Off as in the CPower views. So reading the property after an
                ' empty element was deserialized changes the stored value from "" to "On" and
                ' returns True.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On ' On
                End If

                ' Only the exact string On reads as True. Off, "on" or any other value reads as
                ' False and stays stored as it is.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes either LinearizedPdf_On or the literal Off, which is the same
                ' string as LinearizedPdf_Off.
                If Value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = "Off"
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
