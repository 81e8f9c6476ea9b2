' Holds the scan-related administrative settings: four collections of default text items, several
' child setting objects, and three compression or quality choices stored as strings. The class is
' named Scan for XML serialization, and its ScanFunction member is written as an element named
' Function. Copy fills a new instance member by member, taking child objects and collections
' through their own Copy methods and strings by reference. Equals checks the same eleven members
' in the same order and stops at the first one that differs. The public constants supply the
' default texts for the three string settings.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' ScanSetting
''' </summary>
<XmlType("Scan")> Public Class CScan

#Region "Field"
    ''' <summary>
    ''' Every field starts with a new object or a constant, so a newly constructed instance has
    ''' non-Nothing members for Copy and Equals to dereference. An XML read that omits an element
    ''' also leaves that member at its default.
    ''' </summary>
    Private myContentSettingList As New CContentSettingCollection
    Private mySubjectSettingList As New CSubjectSettingCollection
    Private myPrefixSettingList As New CPrefixSettingCollection
    Private mySuffixSettingList As New CSuffixSettingCollection
    Private myPrintInSending As New CPrintInSending
    Private myScanFunction As New CScanPermanentFunction
    Private myScanDefault As New CScanDefault
    ''' <summary>
    ''' The three string settings default to "Mmr", "Standard" and "Standard". Their setters accept
    ''' any text without checking it against the constants below.
    ''' </summary>
    Private myCompressMono As String = CompressMono_Mmr
    Private myCompressJpeg As String = CompressJpeg_Standard
    Private myCompactPdfQuality As String = CompactPdfQuality_Standard
    Private myScanToUsb As New CScanToUsb

#End Region

#Region "Constant"
    ''' <summary>
    ''' Choices for CompressMono; of these, only CompressMono_Mmr is used as a default in this
    ''' class.
    ''' </summary>
    Public Const CompressMono_Mmr As String = "Mmr"
    Public Const CompressMono_Mh As String = "Mh"

    ''' <summary>
    ''' The JPEG and compact PDF constants share the same three texts, so the same string, such as
    ''' "High", can be stored in either property.
    ''' </summary>
    Public Const CompressJpeg_Low As String = "Low"
    Public Const CompressJpeg_Standard As String = "Standard"
    Public Const CompressJpeg_High As String = "High"

    Public Const CompactPdfQuality_Low As String = "Low"
    Public Const CompactPdfQuality_Standard As String = "Standard"
    Public Const CompactPdfQuality_High As String = "High"
#End Region

#Region "Property"

    ''' <summary>
    ''' 設定/取得 標準で利用するコンテンツオブジェクト情報を表します。 
    ''' </summary>
    Public Property ContentSettingList() As CContentSettingCollection
        Get
            ' Like every getter here, this hands out the held reference, so callers editing the
            ' returned collection edit this instance; Copy is the way to get a detached one.
            Return Me.myContentSettingList
        End Get
        Set(ByVal Value As CContentSettingCollection)
            Me.myContentSettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' 標準で利用するサブジェクトオブジェクト情報を表します。
    ''' </summary>
    Public Property SubjectSettingList() As CSubjectSettingCollection
        Get
            Return mySubjectSettingList
        End Get
        Set(ByVal Value As CSubjectSettingCollection)
            mySubjectSettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' 標準で利用する接頭語句オブジェクト情報を表します。
    ''' </summary>
    Public Property PrefixSettingList() As CPrefixSettingCollection
        Get
            Return myPrefixSettingList
        End Get
        Set(ByVal Value As CPrefixSettingCollection)
            myPrefixSettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' 標準で利用する接尾語句オブジェクト情報を表します。
    ''' </summary>
    Public Property SuffixSettingList() As CSuffixSettingCollection
        Get
            Return mySuffixSettingList
        End Get
        Set(ByVal Value As CSuffixSettingCollection)
            mySuffixSettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' 自動印刷情報を設定/取得します
    ''' </summary>
    Public Property PrintInSending() As CPrintInSending
        Get
            Return Me.myPrintInSending
        End Get
        Set(ByVal Value As CPrintInSending)
            Me.myPrintInSending = Value
        End Set
    End Property

    ''' <summary>
    ''' スキャン機能設定情報を設定/取得します。
    ''' </summary>
    <XmlElement(ElementName:="Function")> _
    Public Property ScanFunction() As CScanPermanentFunction
        Get
            Return myScanFunction
        End Get
        Set(ByVal Value As CScanPermanentFunction)
            myScanFunction = Value
        End Set
    End Property

    ''' <summary>
    ''' スキャンデフォルト設定情報を設定/取得します。
    ''' </summary>
    Public Property ScanDefault() As CScanDefault
        Get
            Return myScanDefault
        End Get
        Set(ByVal Value As CScanDefault)
            myScanDefault = Value
        End Set
    End Property

    ''' <summary>
    '''  2値圧縮方式を設定/取得します。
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
    '''  多値圧縮方式を設定/取得します。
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
    '''   コンパクトPDFサイズを設定/取得します。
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
    '''  USBメモリへのスキャン設定保存機能設定データを設定/取得します
    ''' </summary>
    Public Property ScanToUsb() As CScanToUsb
        Get
            Return Me.myScanToUsb
        End Get
        Set(ByVal Value As CScanToUsb)
            Me.myScanToUsb = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンスのコピーを作成する
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    Public Function Copy() As CScan
        ' The defaults made by the constructor are overwritten below, so the copy's content comes
        ' entirely from this instance's members.
        Dim objInfo As New CScan

        With objInfo

            .ContentSettingList = Me.ContentSettingList.Copy
            .SubjectSettingList = Me.SubjectSettingList.Copy
            .PrefixSettingList = Me.PrefixSettingList.Copy
            .SuffixSettingList = Me.SuffixSettingList.Copy
            .PrintInSending = Me.PrintInSending.Copy
            .ScanFunction = Me.ScanFunction.Copy
            .ScanDefault = Me.ScanDefault.Copy
            ' The three strings are assigned directly because strings are immutable; every other
            ' member goes through its own Copy.
            .CompressMono = Me.CompressMono
            .CompressJpeg = Me.CompressJpeg
            .CompactPdfQuality = Me.CompactPdfQuality
            .ScanToUsb = Me.ScanToUsb.Copy

        End With

        Copy = objInfo
    End Function

    ''' <summary>
    ''' 引数のオブジェクトと内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    Public Function Equals(ByVal objInfo As CScan) As Boolean
        ' A Nothing argument raises a NullReferenceException at the first member access. The
        ' comparison order only decides which checks run before an early False.
        With objInfo

            ' 標準で利用するコンテンツオブジェクト情報
            If Not Me.ContentSettingList.Equals(.ContentSettingList) Then
                Return False
            End If

            ' 標準で利用するサブジェクトオブジェクト情報
            If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then
                Return False
            End If

            ' 標準で利用する接頭語句オブジェクト情報
            If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then
                Return False
            End If

            ' 標準で利用する接尾語句オブジェクト情報
            If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then
                Return False
            End If

            ' 自動印刷情報
            If Not Me.PrintInSending.Equals(.PrintInSending) Then
                Return False
            End If

            ' スキャン機能設定情報
            If Not Me.ScanFunction.Equals(.ScanFunction) Then
                Return False
            End If

            ' スキャンデフォルト設定情報
            If Not Me.ScanDefault.Equals(.ScanDefault) Then
                Return False
            End If

            '２値圧縮方式　設定
            If Not Me.CompressMono.Equals(.CompressMono) Then
                Return False
            End If

            '多値圧縮方式　設定
            If Not Me.CompressJpeg.Equals(.CompressJpeg) Then
                Return False
            End If

            'コンパクトPDFサイズ設定
            If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then
                Return False
            End If

            'USBメモリへのスキャン設定保存機能　設定
            If Not Me.ScanToUsb.Equals(.ScanToUsb) Then
                Return False
            End If

        End With

        ' Reached only when all eleven members have matched.
        Equals = True
    End Function

#End Region

End Class
End Namespace
