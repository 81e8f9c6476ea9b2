' Holds the scan part of the permanent admin settings: four phrase-list collections, five nested
' option objects and five string-coded options, serialized to XML under the type name Scan. The
' string options start at defaults taken from the Public Const values, and the objects start as
' fresh instances. Copy and Equals visit the same fourteen members in the same order. For objects
' they call each member's own Copy and Equals; for strings they use plain assignment and ordinal
' comparison. A new member must be added to the fields, to both methods and, where it is coded, to
' the constants.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' The XML type name Scan replaces the class name CScan in serialized output.
''' </summary>
<XmlType("Scan")>
Public Class CScan

#Region "Variable"

    ''' <summary>定型文設定リスト(内容)</summary>
    Private myContentSettingList As CContentSettingCollection = New CContentSettingCollection()
    ''' <summary>定型文設定リスト(件名)</summary>
    Private mySubjectSettingList As CSubjectSettingCollection = New CSubjectSettingCollection()
    ''' <summary>定型文設定リスト(プレフィックス)</summary>
    Private myPrefixSettingList As CPrefixSettingCollection = New CPrefixSettingCollection()
    ''' <summary>定型文設定リスト(サフィックス)</summary>
    Private mySuffixSettingList As CSuffixSettingCollection = New CSuffixSettingCollection()
    ''' <summary>送信先で印刷する</summary>
    Private myPrintInSending As CPrintInSending = New CPrintInSending()
    ''' <summary>スキャン機能設定(常駐)</summary>
    Private myScanFunction As CScanPermanentFunction = New CScanPermanentFunction()
    ''' <summary>スキャン規定値</summary>
    Private myScanDefault As CScanDefault = New CScanDefault()
    ''' <summary>モノクロ圧縮形式</summary>
    Private myCompressMono As String = CompressMono_Mmr
    ''' <summary>JPEG圧縮率（カラー/グレースケール）</summary>
    Private myCompressJpeg As String = CompressJpeg_Standard
    ''' <summary>コンパクトPDFのレベル</summary>
    Private myCompactPdfQuality As String = CompactPdfQuality_Standard
    ''' <summary>USBメモリー スキャン</summary>
    Private myScanToUsb As CScanToUsb = New CScanToUsb()
    ''' <summary>検索可能なPDFのOCR設定</summary>
    Private myOcrSetting As String = OcrSetting_Speed
    ''' <summary>検索可能なPDFの言語リスト</summary>
    Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection = New CSearchablePdfLanguageCollection()
    ''' <summary>図形アウトライン除去</summary>
    Private myGraphicOutline As String = GraphicOutline_Off

#End Region

#Region "Property"

    ''' <summary>
    ''' These constants list the texts the string options are meant to hold. The setters do not
    ''' check against them, so any string can be stored and will be copied and compared as-is.
    ''' </summary>
    Public Const CompressMono_Mmr As String = "Mmr"
    Public Const CompressMono_Mh As String = "Mh"
    ''' <summary>
    ''' CompressJpeg and CompactPdfQuality share the texts Low, Standard and High, so a stored value
    ''' alone does not show which option it came from. Both default to Standard.
    ''' </summary>
    Public Const CompressJpeg_Low As String = "Low"
    Public Const CompressJpeg_Standard As String = "Standard"
    Public Const CompressJpeg_High As String = "High"
    Public Const CompactPdfQuality_Low As String = "Low"
    Public Const CompactPdfQuality_Standard As String = "Standard"
    Public Const CompactPdfQuality_High As String = "High"
    ''' <summary>
    ''' OcrSetting defaults to Speed; Precision is the only other listed value.
    ''' </summary>
    Public Const OcrSetting_Speed As String = "Speed"
    Public Const OcrSetting_Precision As String = "Precision"
    ''' <summary>
    ''' GraphicOutline defaults to Off; Low, Middle and High are its other listed values.
    ''' </summary>
    Public Const GraphicOutline_Off As String = "Off"
    Public Const GraphicOutline_Low As String = "Low"
    Public Const GraphicOutline_Middle As String = "Middle"
    Public Const GraphicOutline_High As String = "High"

    ''' <summary>定型文設定リスト(内容)</summary>
    Public Property ContentSettingList() As CContentSettingCollection
        Get
            Return myContentSettingList
        End Get
        Set(ByVal value As CContentSettingCollection)
            myContentSettingList = value
        End Set
    End Property
    ''' <summary>定型文設定リスト(件名)</summary>
    Public Property SubjectSettingList() As CSubjectSettingCollection
        Get
            Return mySubjectSettingList
        End Get
        Set(ByVal value As CSubjectSettingCollection)
            mySubjectSettingList = value
        End Set
    End Property
    ''' <summary>定型文設定リスト(プレフィックス)</summary>
    Public Property PrefixSettingList() As CPrefixSettingCollection
        Get
            Return myPrefixSettingList
        End Get
        Set(ByVal value As CPrefixSettingCollection)
            myPrefixSettingList = value
        End Set
    End Property
    ''' <summary>定型文設定リスト(サフィックス)</summary>
    Public Property SuffixSettingList() As CSuffixSettingCollection
        Get
            Return mySuffixSettingList
        End Get
        Set(ByVal value As CSuffixSettingCollection)
            mySuffixSettingList = value
        End Set
    End Property
    ''' <summary>送信先で印刷する</summary>
    Public Property PrintInSending() As CPrintInSending
        Get
            Return myPrintInSending
        End Get
        Set(ByVal value As CPrintInSending)
            myPrintInSending = value
        End Set
    End Property
    ''' <summary>スキャン機能設定(常駐)</summary>
    <XmlElement(ElementName:="Function")> Public Property ScanFunction() As CScanPermanentFunction
        Get
            ' The XmlElement attribute writes this property as a Function element instead of
            ' ScanFunction, so XML read into this class must use that name.
            Return myScanFunction
        End Get
        Set(ByVal value As CScanPermanentFunction)
            myScanFunction = value
        End Set
    End Property
    ''' <summary>スキャン規定値</summary>
    Public Property ScanDefault() As CScanDefault
        Get
            Return myScanDefault
        End Get
        Set(ByVal value As CScanDefault)
            myScanDefault = value
        End Set
    End Property
    ''' <summary>モノクロ圧縮形式</summary>
    Public Property CompressMono() As String
        Get
            Return myCompressMono
        End Get
        Set(ByVal value As String)
            ' The setter does not validate, so the value need not match a CompressMono_ constant.
            ' If Nothing is stored here, Equals on this instance throws when it reaches this
            ' member, while Nothing on the other side simply compares unequal. The other string
            ' setters behave the same way.
            myCompressMono = value
        End Set
    End Property
    ''' <summary>JPEG圧縮率（カラー/グレースケール）</summary>
    Public Property CompressJpeg() As String
        Get
            Return myCompressJpeg
        End Get
        Set(ByVal value As String)
            myCompressJpeg = value
        End Set
    End Property
    ''' <summary>コンパクトPDFのレベル</summary>
    Public Property CompactPdfQuality() As String
        Get
            Return myCompactPdfQuality
        End Get
        Set(ByVal value As String)
            myCompactPdfQuality = value
        End Set
    End Property
    ''' <summary>USBメモリー スキャン</summary>
    Public Property ScanToUsb As CScanToUsb
        Get
            Return myScanToUsb
        End Get
        Set(value As CScanToUsb)
            myScanToUsb = value
        End Set
    End Property
    ''' <summary>検索可能なPDFのOCR設定</summary>
    Public Property OcrSetting As String
        Get
            Return myOcrSetting
        End Get
        Set(value As String)
            myOcrSetting = value
        End Set
    End Property
    ''' <summary>検索可能なPDFの言語リスト</summary>
    Public Property SearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Get
            Return mySearchablePdfLanguageList
        End Get
        Set(value As CSearchablePdfLanguageCollection)
            mySearchablePdfLanguageList = value
        End Set
    End Property
    ''' <summary>図形アウトライン除去</summary>
    Public Property GraphicOutline As String
        Get
            Return myGraphicOutline
        End Get
        Set(value As String)
            myGraphicOutline = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' オブジェクトの内容をコピーする
    ''' </summary>
    Public Function Copy() As CScan

        ' Produces a deep copy: the nine object members are cloned by their own Copy, while the
        ' five strings are shared, which is harmless because .NET strings are immutable. Every
        ' object member must be non-Nothing, or the Copy call on it throws.
        Dim objInfo As New CScan()
        With objInfo

            '定型文設定リスト(内容)
            .ContentSettingList = Me.ContentSettingList.Copy()
            '定型文設定リスト(件名)
            .SubjectSettingList = Me.SubjectSettingList.Copy()
            '定型文設定リスト(プレフィックス)
            .PrefixSettingList = Me.PrefixSettingList.Copy()
            '定型文設定リスト(サフィックス)
            .SuffixSettingList = Me.SuffixSettingList.Copy()
            '送信先で印刷する
            .PrintInSending = Me.PrintInSending.Copy()
            'スキャン機能設定(常駐)
            .ScanFunction = Me.ScanFunction.Copy()
            'スキャン規定値
            .ScanDefault = Me.ScanDefault.Copy()
            'モノクロ圧縮形式
            .CompressMono = Me.CompressMono
            'JPEG圧縮率（カラー/グレースケール）
            .CompressJpeg = Me.CompressJpeg
            'コンパクトPDFのレベル
            .CompactPdfQuality = Me.CompactPdfQuality
            'USBメモリー スキャン
            .ScanToUsb = Me.ScanToUsb.Copy()
            '検索可能なPDFのOCR設定
            .OcrSetting = Me.OcrSetting
            '検索可能なPDFの言語リスト
            .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy()
            '図形アウトライン除去
            .GraphicOutline = Me.GraphicOutline

        End With
        Copy = objInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較する
    ''' </summary>
    Public Function Equals(ByVal objInfo As CScan) As Boolean

        ' This overloads Object.Equals for a CScan argument rather than overriding it. Checks run
        ' in the Copy order and stop at the first mismatch, so if ContentSettingList differs, no
        ' later member is compared. objInfo must not be Nothing.
        With objInfo
            If Me.ContentSettingList.Equals(.ContentSettingList) = False Then
                Return False
            End If
            If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then
                Return False
            End If
            If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then
                Return False
            End If
            If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then
                Return False
            End If
            If Me.PrintInSending.Equals(.PrintInSending) = False Then
                Return False
            End If
            If Me.ScanFunction.Equals(.ScanFunction) = False Then
                Return False
            End If
            If Me.ScanDefault.Equals(.ScanDefault) = False Then
                Return False
            End If
            ' String options compare ordinally and case-sensitively: "Mmr" and "MMR" count as
            ' different even though both name the same constant's text.
            If Me.CompressMono.Equals(.CompressMono) = False Then
                Return False
            End If
            If Me.CompressJpeg.Equals(.CompressJpeg) = False Then
                Return False
            End If
            If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then
                Return False
            End If
            If Me.ScanToUsb.Equals(.ScanToUsb) = False Then
                Return False
            End If
            If Me.OcrSetting.Equals(.OcrSetting) = False Then
                Return False
            End If
            ' Whether this list matches is decided entirely by
            ' CSearchablePdfLanguageCollection.Equals, including any order sensitivity it has.
            If Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then
                Return False
            End If
            If Me.GraphicOutline.Equals(.GraphicOutline) = False Then
                Return False
            End If
        End With

        ' Reached only when all fourteen members matched.
        Return True

    End Function

#End Region

End Class
End Namespace
