' Holds the scan settings as one XML-serializable object whose XML type name is Scan. Its members
' are collections for content, subject and attachment prefix/suffix entries, nested objects for
' functions, defaults, USB, file naming and preview, and string options whose allowed values are
' the constants declared next to each property. Copy rebuilds every serialized member into a new
' instance, and Equals compares the same members in the same order, so a new member needs an entry
' in both. LinearizedPdf has an explicit field so that the XML-ignored IsLinearizedPdf can present
' it as a Boolean. Option Strict Off lets implicit narrowing conversions compile in this file.
Option Strict Off
Option Explicit On
Option Compare Binary

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' スキャン設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "メンバー変数"


#Region "コンテンツ"
        ''' <summary>コンテンツ項目/Xmlリスト</summary>
        ''' <remarks></remarks>
        Public Property ContentSettingList() As Parameter.CContentSettingCollection = New Parameter.CContentSettingCollection

#End Region

#Region "件名"
        ''' <summary>件名項目/Xmlリスト</summary>
        ''' <remarks></remarks>
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection = New Parameter.CSubjectSettingCollection

#End Region

#Region "添付ファイル名接頭語"
        ''' <summary>件名項目/Xmlリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection = New Parameter.CPrefixSettingCollection

#End Region

#Region "添付ファイル名接尾語"
        ''' <summary>件名項目/Xmlリスト一覧</summary>
        ''' <remarks></remarks>
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection = New Parameter.CSuffixSettingCollection

#End Region

#Region "送信中印刷 Connect #1888 印刷設定（パスワード印刷・送信中印刷・プリント認証）Start 2018/05/07"

        ''' <summary>
        ''' 送信中印刷の設定項目
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintInSending As New Parameter.CPrintInSending
#End Region

#Region "Scan 機能設定   function"

        ''' <summary>スキャン機能設定項目利用設定</summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction As New Parameter.CScanPermanentFunction
#End Region


        ''' <summary>スキャン機能設定項目初期値設定</summary>
        ''' <remarks></remarks>
        Public Property ScanDefault As New Parameter.CScanDefault


        ''' <summary>モノクロ圧縮形式</summary>
        ''' <remarks>Mmr:MMR形式,Mh:MH形式</remarks>
        Public Property CompressMono() As String = CompressMono_Mmr
        ''' <summary>
        ''' Allowed values for CompressMono, which starts as Mmr.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>JPEG圧縮率</summary>
        ''' <remarks>Low:高,Standard:中,High:低</remarks>
        Public Property CompressJpeg() As String = "Standard"
        ''' <summary>
        ''' Allowed values for CompressJpeg; its default is written as the literal Standard, which
        ''' equals CompressJpeg_Standard, so the two must stay in step for the default to remain in
        ''' this set.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>コンパクトPDF圧縮率</summary>
        ''' <remarks>Low:高,Standard:中,High:低</remarks>
        Public Property CompactPdfQuality() As String = "Standard"
        ''' <summary>
        ''' Allowed values for CompactPdfQuality, whose literal default Standard matches
        ''' CompactPdfQuality_Standard.
        ''' </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>USBスキャン設定</summary>
        ''' <remarks></remarks>
        Public Property ScanToUsb() As New Parameter.CScanToUsb
#Region "検索可能PDF作成機能"
#Region "世代管理"
        ''' <summary>OCR精度設定</summary>
        ''' <remarks></remarks>
        Public Property OcrSetting() As String = OcrSetting_Speed
        ''' <summary>
        ''' Allowed values for OcrSetting, which defaults to Speed.
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>ページ分類する文字列の設定</summary>
        ''' <remarks></remarks>
        Public Property SearchablePdfLanguageList() As New Parameter.CSearchablePdfLanguageCollection

#End Region
#End Region

#Region "Pdf_A"

        ''' <summary>検索可能以外の機能の場合、LinearizedPdfの値はOn初期化設定した</summary>
        ''' <remarks></remarks>
        Private myLinearizedPdf As String = LinearizedPdf_On
        ''' <summary>
        ''' String form of the linearization switch, default On; the setter accepts any text, and
        ''' IsLinearizedPdf reads and rewrites the same field.
        ''' </summary>
        Public Property LinearizedPdf As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property
        ''' <summary>
        ''' The two values IsLinearizedPdf writes and tests against.
        ''' </summary>
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

#End Region

#Region "Pdf"
        ''' <summary>PDF/A設定</summary>
        ''' <remarks></remarks>
        Public Const Pdf_A_Off As String = "Off"
        ''' <summary>
        ''' Allowed values for Pdf_A; a new instance holds Pdf_A_1a rather than Off.
        ''' </summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"

        Public Property Pdf_A As String = Pdf_A_1a

#End Region

        ''' <summary>grapichOutline設定2014.10.23 追加 2014</summary>
        ''' <remarks>Off:off,Low:低, Middle:中, High:高</remarks>
        Public Property GraphicOutline As String = GraphicOutline_Off
        ''' <summary>
        ''' Allowed values for GraphicOutline, which starts at Off.
        ''' </summary>
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

#End Region

#Region "スキャンファイル名設定"
        ''' <summary>スキャンファイル名設定</summary>
        ''' <remarks></remarks>
        Public Property ScanFileNameSetting() As New Parameter.CScanFileNameSetting
#End Region

#Region "検索可能PDFファイル名 File"
        ''' <summary>検索可能PDFファイル名</summary>
        ''' <remarks></remarks>
        Public Property SearchablePdfFileNameCreate() As New Parameter.CSearchablePdfFileNameCreate
#End Region

        ' ↓↓2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add

        ''' <summary>
        ''' プレビュー
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Preview As New Parameter.CPreview

        ' ↑↑2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add

#Region "メンバー プロパティ"

        ''' <summary>LinearizedPdf設定仮想プロパティ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' A Nothing or empty field is replaced with On and written back, so empty text
                ' counts as enabled here, whereas the switches in CPower fall back to Off.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If

                ' Only the exact text On yields True; Off or any other text yields False.
                If myLinearizedPdf.Equals(LinearizedPdf_On) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores one of the two constants, replacing whatever text was there before.
                If value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property

#End Region

#Region "機能"
#Region "公開メソッド"

        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   コピーを作成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns> 
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Copy() As CScan

            ' Collections and nested objects go through their own Copy, while string options are
            ' assigned directly because strings are immutable. IsLinearizedPdf needs no line of
            ' its own because it is derived from LinearizedPdf.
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


                .ScanToUsb = Me.ScanToUsb.Copy


                .Pdf_A = Me.Pdf_A

                .LinearizedPdf = Me.LinearizedPdf


                .OcrSetting = Me.OcrSetting


                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy


                .GraphicOutline = Me.GraphicOutline


                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy()


                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()

                ' ↓↓2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add
                .Preview = Me.Preview.Copy()
                ' ↑↑2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add

            End With
            Return objInfo
        End Function

        '''--------------------------------------------------------------------------
        ''' <summary>
        '''   オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>False:異なる,True:一致</returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScan) As Boolean

            ' objInfo must not be Nothing, and this instance's members must be set, since Equals
            ' is called on each; the first mismatch returns False. String options compare
            ' ordinally, so Standard and standard differ. A call made through an Object reference
            ' still uses Object.Equals, because the parameter is typed CScan.
            With objInfo
                If Not (Me.ContentSettingList.Equals(.ContentSettingList)) Then Return False
                If Not (Me.SubjectSettingList.Equals(.SubjectSettingList)) Then Return False
                If Not (Me.PrefixSettingList.Equals(.PrefixSettingList)) Then Return False
                If Not (Me.SuffixSettingList.Equals(.SuffixSettingList)) Then Return False
                If Not (Me.PrintInSending.Equals(.PrintInSending)) Then Return False
                If Not (Me.ScanFunction.Equals(.ScanFunction)) Then Return False
                If Not (Me.ScanDefault.Equals(.ScanDefault)) Then Return False
                If Not (Me.CompressMono.Equals(.CompressMono)) Then Return False
                If Not (Me.CompressJpeg.Equals(.CompressJpeg)) Then Return False
                If Not (Me.CompactPdfQuality.Equals(.CompactPdfQuality)) Then Return False
                If Not (Me.ScanToUsb.Equals(.ScanToUsb)) Then Return False
                If Not (Me.Pdf_A.Equals(.Pdf_A)) Then Return False
                If Not (Me.LinearizedPdf.Equals(.LinearizedPdf)) Then Return False
                If Not (Me.OcrSetting.Equals(.OcrSetting)) Then Return False
                If Not (Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList)) Then Return False
                If Not (Me.GraphicOutline.Equals(.GraphicOutline)) Then Return False

                If Not (Me.ScanFileNameSetting.Equals(.ScanFileNameSetting)) Then Return False

                If Not (Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate)) Then Return False

                ' ↓↓2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add
                If Not (Me.Preview.Equals(.Preview)) Then Return False
                ' ↑↑2015/10/22 タブレット/スマートデバイスからのクラウド連携印刷対応 MT3055 Add

            End With
            Return True
        End Function

#End Region

#Region "非公開メソッド"

#End Region
#End Region

    End Class
End Namespace
