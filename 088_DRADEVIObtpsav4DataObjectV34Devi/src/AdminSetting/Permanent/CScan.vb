' Collects the permanent scan settings: four setting collections, several scan parameter objects,
' and three compression or quality choices kept as strings. XmlType gives the class the XML name
' Scan, and ScanFunction is written as Function. The string fields default to constants of this
' class, and all object fields are created up front. Copy rebuilds all eleven members, calling
' Copy on the objects and reusing the strings. Equals compares the same eleven members in field
' order and returns False at the first difference.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' スキャンデータアクセスクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Scan")>
    Public Class CScan

#Region "Constants"
        ''' <summary>
        ''' CompressMono Mmr
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>
        ''' CompressMono Mh
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mh As String = "Mh"


        ''' <summary>
        ''' CompressJpeg Low
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>
        ''' CompressJpeg Standard
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>
        ''' CompressJpeg High
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        ''' CompactPdfQuality Low
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>
        ''' CompactPdfQuality Standard
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>
        ''' CompactPdfQuality High
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_High As String = "High"
#End Region

#Region "Members"
        ''' <summary>
        ''' Each object-valued field is created here, so a new CScan, or one read from XML that
        ''' lacks an element, has a non-Nothing value for every part that Copy and Equals
        ''' dereference.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        Private myPrintInSending As New Parameter.CPrintInSending
        Private myScanFunction As New Parameter.CScanPermanentFunction
        Private myScanDefault As New Parameter.CScanDefault
        ''' <summary>
        ''' The three string fields start as "Mmr", "Standard" and "Standard". The CompressJpeg_ and
        ''' CompactPdfQuality_ constants share the texts Low, Standard and High, so a stored value
        ''' alone does not tell which group it belongs to.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Private myCompressJpeg As String = CompressJpeg_Standard
        ''' <summary>
        ''' CompactPdfQuality starts from CompactPdfQuality_Standard; Low and High are the other
        ''' named texts for it.
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        Private myScanToUsb As New Parameter.CScanToUsb
#End Region

#Region "Propaties"
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As Parameter.CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal value As Parameter.CPrintInSending)
                myPrintInSending = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement makes the element name Function, so XML with a ScanFunction element is not
        ''' mapped to this property and the default object stays in place.
        ''' </summary>
        <XmlElement("Function")> Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property
        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As Parameter.CScanDefault)
                myScanDefault = value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores any string as given; the constants serve as the defaults, and Equals
        ''' compares the stored text exactly.
        ''' </summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
        End Property
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As Parameter.CScanToUsb)
                myScanToUsb = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScan
            ' New first fills the copy with default members, and each is then replaced; the
            ' strings can be assigned directly because .NET strings cannot be changed in place.
            Dim objCopy As New CScan
            With objCopy
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .PrintInSending = PrintInSending.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                ' ScanToUsb closes the list; a member added to the class must also be added here
                ' and in Equals, or copies and comparisons leave it out.
                .ScanToUsb = ScanToUsb.Copy

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing, and each member on this side must be set, or the call
            ' throws NullReferenceException; the collections are judged by their own Equals.
            With objInfo
                If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
                If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False
                ' String.Equals is ordinal and case-sensitive. A CompressMono of "mmr" against
                ' "Mmr" returns False, and so does "Standard" against "standard" for CompressJpeg.
                If Me.CompressMono.Equals(.CompressMono) = False Then Return False
                If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
                If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
                ' ScanToUsb is compared last, only after the ten checks above have all matched.
                If Me.ScanToUsb.Equals(.ScanToUsb) = False Then Return False
            End With

            ' Reaching this line means all eleven members compared equal.
            Return True
        End Function

#End Region

    End Class
End Namespace
