' Gathers the permanent scan settings in one object. It holds collections for content, subject,
' prefix and suffix entries, the print-in-sending, function, default and scan-to-USB parts, and
' three string codes for mono compression, JPEG compression and compact PDF quality. New creates
' every object member and sets the three codes to Mmr, Standard and Standard, so a fresh or
' deserialized instance keeps those defaults for anything the XML leaves out. Copy and Equals
' visit the same eleven members in the same order. The string codes are assigned directly and
' compared with String.Equals, while the object members use their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Names the XML type Scan instead of CScan when XmlSerializer writes or reads it.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan
        ''' <summary>
        ''' Each object member is created in New and must stay non-Nothing, because Copy and Equals
        ''' call methods on it without checking.
        ''' </summary>
        Private myContentSettingList As Parameter.CContentSettingCollection
        Private mySubjectSettingList As Parameter.CSubjectSettingCollection
        Private myPrefixSettingList As Parameter.CPrefixSettingCollection
        Private mySuffixSettingList As Parameter.CSuffixSettingCollection
        Private myPrintInSending As Parameter.CPrintInSending
        Private myScanFunction As Parameter.CScanPermanentFunction
        Private myScanDefault As Parameter.CScanDefault
        ''' <summary>
        ''' モノクロ圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Private myCompressMono As String
        ''' <summary>
        ''' カラー圧縮（JPEG）
        ''' </summary>
        ''' <remarks></remarks>
        Private myCompressJpeg As String
        ''' <summary>
        ''' コンパクトPDF品質
        ''' </summary>
        ''' <remarks></remarks>
        Private myCompactPdfQuality As String
        Private myScanToUsb As Parameter.CScanToUsb
        ''' <summary>
        ''' モノクロ圧縮 MMR
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>
        ''' モノクロ圧縮　MH
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressMono_Mh As String = "Mh"
        ''' <summary>
        ''' カラー圧縮(JPEG） 低圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>
        ''' カラー圧縮(JPEG） 標準圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>
        ''' カラー圧縮(JPEG） 高圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompressJpeg_High As String = "High"
        ''' <summary>
        ''' コンパクトPDF品質 低圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>
        ''' コンパクトPDF品質　標準圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>
        ''' コンパクトPDF品質　高圧縮
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CompactPdfQuality_High As String = "High"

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
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                Me.mySuffixSettingList = Value
            End Set
        End Property
        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                Me.myPrintInSending = Value
            End Set
        End Property
        ''' <summary>
        ''' Written to and read from XML under the element name Function instead of the property
        ''' name ScanFunction.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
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
        ''' モノクロ圧縮
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                ' Any string is accepted. New sets CompressMono_Mmr as the default, and
                ' CompressMono_Mh is the other value the class defines.
                myCompressMono = value
            End Set
        End Property
        ''' <summary>
        ''' カラー圧縮（JPEG）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal value As String)
                ' Uses the same value names as CompactPdfQuality, so a stored "Low" only has
                ' meaning together with the property that holds it.
                myCompressJpeg = value
            End Set
        End Property
        ''' <summary>
        ''' コンパクトPDF品質
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                ' Accepts any string. The defined values are CompactPdfQuality_Low, _Standard and
                ' _High, and New sets Standard.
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
        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before it reads elements, so the
        ''' values set here stay for any element absent from the XML. For example, XML with no
        ''' CompressJpeg element leaves that property at Standard.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New Parameter.CContentSettingCollection
            mySubjectSettingList = New Parameter.CSubjectSettingCollection
            myPrefixSettingList = New Parameter.CPrefixSettingCollection
            mySuffixSettingList = New Parameter.CSuffixSettingCollection
            myPrintInSending = New Parameter.CPrintInSending
            myScanFunction = New Parameter.CScanPermanentFunction
            myScanDefault = New Parameter.CScanDefault
            ' The string defaults come from the class's own constants, so Equals on two untouched
            ' instances compares Mmr, Standard and Standard on both sides.
            myCompressMono = CScan.CompressMono_Mmr
            myCompressJpeg = CScan.CompressJpeg_Standard
            myCompactPdfQuality = CScan.CompactPdfQuality_Standard
            myScanToUsb = New Parameter.CScanToUsb
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScan
            ' New runs first, and then all eleven members are overwritten, so none of the
            ' constructor's objects survive into the result.
            Dim ret As New CScan
            With ret
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy
                .PrintInSending = Me.PrintInSending.Copy
                .ScanFunction = Me.ScanFunction.Copy
                .ScanDefault = Me.ScanDefault.Copy
                ' Strings are immutable in .NET, so assigning the same reference is enough for the
                ' three compression codes.
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                .ScanToUsb = Me.ScanToUsb.Copy
            End With
            Return ret
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' Members are checked in declaration order, and the first mismatch returns False.
            ' Neither objInfo nor any member of this object may be Nothing, or a
            ' NullReferenceException is raised.
            With objInfo
                If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
                If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False
                ' String.Equals compares ordinally and is case-sensitive, so "mmr" here differs
                ' from CompressMono_Mmr.
                If Me.CompressMono.Equals(.CompressMono) = False Then Return False
                If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
                If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
                If Me.ScanToUsb.Equals(.ScanToUsb) = False Then Return False
            End With
            ' Reached only after all eleven members compare equal.
            Return True
        End Function
    End Class
End Namespace
