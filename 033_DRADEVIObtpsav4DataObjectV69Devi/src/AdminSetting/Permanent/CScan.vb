' Collects the permanent scan settings: content, subject, prefix and suffix collections, several
' nested parameter objects, and string settings whose accepted texts are the public constants
' declared beside each one. Copy creates a new instance, calling Copy on every collection and
' nested object and assigning each string. Equals checks the same members and stops at the first
' mismatch. Nothing here validates the strings, so any text read from XML is kept as is. The
' LinearizedPdf string also has a Boolean view that the serializer ignores.
Imports System
Imports System.Xml.Serialization
Imports DataObjects.DataObjectInterface

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' (ScanSettingGroupに対応)
    ''' </summary>
    <XmlType("Scan")> _
    Public Class CScan

        ''' <summary>
        ''' 指定コンテンツ設定
        ''' </summary>
        Public Property ContentSettingList As Parameter.CContentSettingCollection = New Parameter.CContentSettingCollection

        ''' <summary>
        ''' 件名設定
        ''' </summary>
        Public Property SubjectSettingList As Parameter.CSubjectSettingCollection = New Parameter.CSubjectSettingCollection
        ''' <summary>
        ''' 共通仕様設定（プレフィックス）
        ''' </summary>
        Public Property PrefixSettingList As Parameter.CPrefixSettingCollection = New Parameter.CPrefixSettingCollection

        ''' <summary>
        ''' 共通仕様設定（サフィックス）
        ''' </summary>
        Public Property SuffixSettingList As Parameter.CSuffixSettingCollection = New Parameter.CSuffixSettingCollection

        ''' <summary>
        ''' 送信時印刷
        ''' </summary>
        Public Property PrintInSending As Parameter.CPrintInSending = New Parameter.CPrintInSending

        ''' <summary>
        ''' 機能有効/無効
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction As Parameter.CScanPermanentFunction = New Parameter.CScanPermanentFunction

        ''' <summary>
        ''' 各機能ボタンのデフォルト値
        ''' </summary>
        Public Property ScanDefault As Parameter.CScanDefault = New Parameter.CScanDefault

        ''' <summary>
        ''' These are the accepted texts for CompressMono, whose default is Mmr.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' These are the accepted texts for CompressJpeg, which starts at Standard.
        ''' CompactPdfQuality below uses the same three texts through its own constants.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        ''' 圧縮率（MONO）
        ''' </summary>
        Public Property CompressMono As String = CompressMono_Mmr
        ''' <summary>
        ''' 圧縮率（JPEG）
        ''' </summary>
        Public Property CompressJpeg As String = CompressJpeg_Standard

        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Public Property CompactPdfQuality As String = CompactPdfQuality_Standard

        ''' <summary>
        ''' USBへスキャン
        ''' </summary>
        Public Property ScanToUsb As Parameter.CScanToUsb = New Parameter.CScanToUsb

        ''' <summary>
        ''' These are the texts for CompactPDFOperationSetting, which defaults to ImageQuality.
        ''' </summary>
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"
        Public Property CompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality

        ''' <summary>
        ''' None plus No1 through No8 are the texts for PrefixSuffixDefaultNo, which starts at None.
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

        Public Property PrefixSuffixDefaultNo As String = PrefixSuffixDefaultNo_None

        ''' <summary>
        ''' OCR設定
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>
        ''' Together with Speed above, these are the two texts OcrSetting accepts. The default is
        ''' Speed.
        ''' </summary>
        Public Const OcrSetting_Precision As String = "Precision"

        Public Property OcrSetting As String = OcrSetting_Speed

        ''' <summary>
        ''' 透明テキストを付加するファイル形式:PDFの言語設定
        ''' </summary>
        Public Property SearchablePdfLanguageList As Parameter.CSearchablePdfLanguageCollection = New Parameter.CSearchablePdfLanguageCollection

        ''' <summary>
        ''' PDF/A形式設定
        ''' </summary>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>
        ''' Together with Pdf_A_1a above, these are the texts for Pdf_A. Off is its own value, and
        ''' the property starts at Pdf_A_1a rather than Off.
        ''' </summary>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"
        Public Property Pdf_A As String = Pdf_A_1a

        ''' <summary>
        ''' Web表示用PDF形式設定
        ''' </summary>
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>
        ''' Backing field starting as "On", so a new scan object reports linearized PDF as enabled,
        ''' unlike the power on/off settings that start off.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
        Public Property LinearizedPdf As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        ''' <summary>
        ''' アウトラインPDF
        ''' </summary>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>
        ''' Together with Off above, these are the outline levels for GraphicOutline, which defaults
        ''' to Off.
        ''' </summary>
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"
        Public Property GraphicOutline As String = GraphicOutline_Off

        ''' <summary>
        ''' ファイル名設定
        ''' </summary>
        Public Property ScanFileNameSetting As Parameter.CScanFileNameSetting = New Parameter.CScanFileNameSetting

        ''' <summary>
        ''' SearchablePDFのファイル名創生設定
        ''' </summary>
        Public Property SearchablePdfFileNameCreate As Parameter.CSearchablePdfFileNameCreate = New Parameter.CSearchablePdfFileNameCreate

        ''' <summary>
        ''' プレビュー設定
        ''' </summary>
        Public Property Preview As Parameter.CPreview = New Parameter.CPreview

#Region "ダウンロード処理"
        ''' <summary>
        ''' Returns a separate object. Collections and nested parameter objects go through their own
        ''' Copy, so edits to the copy's members do not reach this instance. Strings are assigned
        ''' directly because they are immutable. A member added to the class must be added here and
        ''' to Equals, otherwise the copy silently keeps the default value.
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
                .ScanToUsb = Me.ScanToUsb.Copy
                .PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
                .CompactPDFOperationSetting = Me.CompactPDFOperationSetting
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                'V4.0.0.0～
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                '～V4.0.0.0
                .Preview = Me.Preview.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Typed overload of Equals that returns False at the first difference. Collections and
        ''' nested objects are compared through their own Equals, and strings with ordinal,
        ''' case-sensitive String.Equals. It does not override Object.Equals or GetHashCode.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            With objInfo
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then
                    Return False
                End If
                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then
                    Return False
                End If
                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then
                    Return False
                End If
                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then
                    Return False
                End If
                If Not Me.PrintInSending.Equals(.PrintInSending) Then
                    Return False
                End If
                If Not Me.ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If
                If Not Me.ScanDefault.Equals(.ScanDefault) Then
                    Return False
                End If
                ' From here the string settings are compared as exact text. For example,
                ' "Standard" against "standard" is a mismatch.
                If Not Me.CompressMono.Equals(.CompressMono) Then
                    Return False
                End If
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then
                    Return False
                End If
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then
                    Return False
                End If
                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then
                    Return False
                End If
                If Not Me.PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo) Then
                    Return False
                End If
                'PMS C2568 Start
                If Not Me.CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) Then
                    Return False
                End If
                'PMS C2568 End

                'PMS C1488 Start
                If Not Me.Pdf_A.Equals(.Pdf_A) Then
                    Return False
                End If
                'PMS C1488 End

                'PMS C1489 Start
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then
                    Return False
                End If
                'PMS C1489 End

                If Not Me.OcrSetting.Equals(.OcrSetting) Then
                    Return False
                End If
                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then
                    Return False
                End If
                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then
                    Return False
                End If
                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then
                    Return False
                End If
                'V4.0.0.0～
                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then
                    Return False
                End If
                '～V4.0.0.0
                If Not Me.Preview.Equals(.Preview) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "アップロード処理"
        ''' <summary>
        ''' Boolean view over the LinearizedPdf text, skipped by the serializer so only the
        ''' "On"/"Off" string reaches XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf As Boolean
            Get
                ' Null or empty is written back as "On" before the test. Reading this view
                ' therefore turns a missing value into enabled and also changes what LinearizedPdf
                ' and Equals see.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If
                ' Only the exact text "On" gives True; "Off" or any other text gives False.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores one of the two constant texts, so the string reads back as
                ' "On" or "Off" afterwards.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On

                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
