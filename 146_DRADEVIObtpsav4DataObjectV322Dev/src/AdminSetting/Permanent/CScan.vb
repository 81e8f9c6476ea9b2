' Groups the administrator's permanent scan settings: several nested setting collections and
' objects, plus three PDF compression strings. Every object member starts as a new instance and
' every string starts at one of the class constants, so Copy and Equals can run on a fresh object
' without null checks. Copy builds a new CScan, gives each object member its own Copy result and
' assigns the strings directly. Equals walks the same members in the same order and stops at the
' first mismatch. The XML attributes rename the type to Scan and the ScanFunction element to
' Function.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' Serializes this class under the XML type name Scan instead of CScan, so stored XML depends on
''' this attribute value rather than on the class name.
''' </summary>
<XmlType(TypeName:="Scan")> _
Public Class CScan

    '####################################################################################
    '#
    '#  機能   : Storage Data Administration 管理者設定情報 スキャンに関する情報
    '#           
    '#  備考   : 宣言 : Public Class CScan : End Class
    '#
    '#  修正履歴 : 2010.07.01 2010春モデル対応(スィフトオーバーラップ) Ver 14.2.0 
    '#           : 2010.07.05 KM-1対応 Ver15.1 
    '#           : 2010.12.25 2011冬KM-2530対応 21.1
    '#           : 2011.07.22 2011夏モデル Ver 22.1
    '#           :
    '####################################################################################
    Private myContentSettingList As New Parameter.CContentSettingCollection
    Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
    Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
    Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
    Private myPrintInSending As New Parameter.CPrintInSending
    Private myScanFunction As New Parameter.CScanPermanentFunction
    Private myScanDefault As New Parameter.CScanDefault

    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 Start screen PDF設定項目増設
    Private myCompressMono As String = CompressMono_Mmr
    ''' <summary>
    ''' The Jpeg and compact PDF defaults both hold the text Standard, but they are separate fields,
    ''' and Equals compares each only against its own counterpart.
    ''' </summary>
    Private myCompressJpeg As String = CompressJpeg_Standard
    Private myCompactPdfQuality As String = CompactPdfQuality_Standard
    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 End screen PDF設定項目増設

    'Ver15.1 OFCモデルはCScanToUsbのみ使用し、CExtUsbManualListは不使用とする
    Private myScanToUsb As New Parameter.CScanToUsb

    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 Start screen PDF設定項目増設
    Public Const CompressMono_Mmr As String = "Mmr"
    Public Const CompressMono_Mh As String = "Mh"
    Public Const CompressJpeg_Low As String = "Low"
    Public Const CompressJpeg_Standard As String = "Standard"
    Public Const CompressJpeg_High As String = "High"
    ''' <summary>
    ''' The CompactPdfQuality_ constants share their text (Low, Standard, High) with the
    ''' CompressJpeg_ ones, so a stored value alone does not tell which property it belongs to.
    ''' </summary>
    Public Const CompactPdfQuality_Low As String = "Low"
    Public Const CompactPdfQuality_Standard As String = "Standard"
    Public Const CompactPdfQuality_High As String = "High"
    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 End screen PDF設定項目増設

    ' --------------------------------
    ' プロパティー追加
    ' --------------------------------
    Public Property ContentSettingList() As Parameter.CContentSettingCollection
        Get
            Return myContentSettingList
        End Get
        Set(ByVal Value As Parameter.CContentSettingCollection)
            Me.myContentSettingList = Value
        End Set
    End Property

    Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
        Get
            Return mySubjectSettingList
        End Get
        Set(ByVal Value As Parameter.CSubjectSettingCollection)
            Me.mySubjectSettingList = Value
        End Set
    End Property

    Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
        Get
            Return myPrefixSettingList
        End Get
        Set(ByVal Value As Parameter.CPrefixSettingCollection)
            Me.myPrefixSettingList = Value
        End Set
    End Property

    Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
        Get
            Return mySuffixSettingList
        End Get
        Set(ByVal value As Parameter.CSuffixSettingCollection)
            Me.mySuffixSettingList = value
        End Set
    End Property
    ' --------------------------------------------------------
    ' 2011春 直接印刷機能
    ' --------------------------------------------------------
    Public Property PrintInSending() As Parameter.CPrintInSending
        Get
            Return myPrintInSending
        End Get
        Set(ByVal Value As Parameter.CPrintInSending)
            Me.myPrintInSending = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to XML as the element Function rather than ScanFunction, so existing stored settings
    ''' are read back only while this name stays the same.
    ''' </summary>
    <XmlElement(ElementName:="Function")> _
    Public Property ScanFunction() As Parameter.CScanPermanentFunction
        Get
            Return myScanFunction
        End Get
        Set(ByVal Value As Parameter.CScanPermanentFunction)
            Me.myScanFunction = Value
        End Set
    End Property

    Public Property ScanDefault() As Parameter.CScanDefault
        Get
            Return myScanDefault
        End Get
        Set(ByVal Value As Parameter.CScanDefault)
            Me.myScanDefault = Value
        End Set
    End Property

    ' --------------------------------------------------------
    ' Screen仕向け変更PDFの圧縮形式
    ' --------------------------------------------------------
    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 Start screen PDF設定項目増設
    Public Property CompressMono() As String
        Get
            Return myCompressMono
        End Get
        Set(ByVal Value As String)
            ' No value is checked here. If Nothing is stored, Equals throws NullReferenceException
            ' when it calls CompressMono.Equals.
            Me.myCompressMono = Value
        End Set
    End Property
    Public Property CompressJpeg() As String
        Get
            Return myCompressJpeg
        End Get
        Set(ByVal Value As String)
            Me.myCompressJpeg = Value
        End Set
    End Property
    Public Property CompactPdfQuality() As String
        Get
            Return myCompactPdfQuality
        End Get
        Set(ByVal Value As String)
            Me.myCompactPdfQuality = Value
        End Set
    End Property
    ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 End screen PDF設定項目増設

    ' --------------------------------------------------------
    ' Global仕向け　USB関連
    ' --------------------------------------------------------
    'Ver15.1 OFCモデルはCExtUsbManualListは不使用とする
    Public Property ScanToUsb() As Parameter.CScanToUsb
        Get
            Return myScanToUsb
        End Get
        Set(ByVal Value As Parameter.CScanToUsb)
            Me.myScanToUsb = Value
        End Set
    End Property

    ' --------------------------------------------------
    ' クローン　コピー
    ' --------------------------------------------------
    Public Function Copy() As CScan
        ' Starts from a new CScan whose defaults are overwritten below. Any member not assigned in
        ' this block keeps its default in the copy rather than this instance's value.
        Dim info As New CScan

        With info
            ' Each object member is replaced by its own Copy result, so the copy does not share
            ' these references with this instance; how far each Copy goes is decided by that
            ' member's type.
            .ContentSettingList = Me.ContentSettingList.Copy
            .SubjectSettingList = Me.SubjectSettingList.Copy()
            .PrefixSettingList = Me.PrefixSettingList.Copy
            .SuffixSettingList = Me.SuffixSettingList.Copy
            .PrintInSending = Me.PrintInSending.Copy
            .ScanFunction = Me.ScanFunction.Copy()
            .ScanDefault = Me.ScanDefault.Copy()
            ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 Start screen PDF設定項目増設
            .CompressMono = Me.CompressMono
            ' The compression strings are assigned directly. Strings are immutable, so sharing the
            ' reference does not let one instance change the other's value.
            .CompressJpeg = Me.CompressJpeg
            .CompactPdfQuality = Me.CompactPdfQuality
            ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 End screen PDF設定項目増設
            .ScanToUsb = Me.ScanToUsb.Copy
        End With

        Return info

    End Function

    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CScan) _
    As Boolean

        ' info is dereferenced without a check, so a Nothing argument throws
        ' NullReferenceException. Because this is an Overloads of Equals, a call made through an
        ' Object-typed reference picks Object.Equals instead and compares references.
        Dim info As CScan = objInfo

        ' Members are compared in the order Copy assigns them, returning False at the first
        ' difference. For example, two settings that differ only in CompressJpeg (Low versus High)
        ' pass the first eight checks and fail at CompressJpeg.
        If Me.ContentSettingList.Equals(info.ContentSettingList) = False Then Return False
        If Me.SubjectSettingList.Equals(info.SubjectSettingList) = False Then Return False
        If Me.PrefixSettingList.Equals(info.PrefixSettingList) = False Then Return False
        If Me.SuffixSettingList.Equals(info.SuffixSettingList) = False Then Return False
        If Me.PrintInSending.Equals(info.PrintInSending) = False Then Return False
        If Me.ScanFunction.Equals(info.ScanFunction) = False Then Return False
        If Me.ScanDefault.Equals(info.ScanDefault) = False Then Return False
        ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 Start screen PDF設定項目増設
        If Me.CompressMono.Equals(info.CompressMono) = False Then Return False
        If Me.CompressJpeg.Equals(info.CompressJpeg) = False Then Return False
        If Me.CompactPdfQuality.Equals(info.CompactPdfQuality) = False Then Return False
        ' 2011.07.22 2011夏モデル Ver 22.1 SB検討結果 End screen PDF設定項目増設
        If Me.ScanToUsb.Equals(info.ScanToUsb) = False Then Return False

        Return True

    End Function

End Class
End Namespace
