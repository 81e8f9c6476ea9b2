' Gathers a device's permanent scan settings into one XML-serializable node: four text-setting
' collections, three nested setting objects, USB scan settings and three compression choices held
' as strings. Every nested member starts as a new object and every string starts at one of the
' class's constants, so a freshly built instance can be copied and compared without hitting
' Nothing. Copy and Equals walk the same members in the same order, each member using its own Copy
' or Equals. A member added to one of them must be added to the other, or a copy stops comparing
' equal to its source.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CScan


        ''' <summary>
        ''' Each collection is created up front and only replaced through its property setter. Copy
        ''' and Equals use them without checks, so setting one to Nothing makes both throw.
        ''' </summary>
        Private myContentSettingList As New CContentSettingCollection
        Private mySubjectSettingList As New CSubjectSettingCollection
        Private myPrefixSettingList As New CPrefixSettingCollection
        Private mySuffixSettingList As New CSuffixSettingCollection

        Private myPrintInSending As New CPrintInSending()
        Private myScanFunction As New CScanPermanentFunction()
        Private myScanDefault As New CScanDefault()

        ''' <summary>
        ''' The defaults read the Const members below. A VB Const is shared, so reading it through
        ''' Me gives the same text as CScan.CompressMono_Mmr.
        ''' </summary>
        Private myCompressMono As String = Me.CompressMono_Mmr
        Private myCompressJpeg As String = Me.CompressJpeg_Standard
        Private myCompactPdfQuality As String = Me.CompactPdfQuality_Standard

        Private myScanToUsb As New CScanToUsb()

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Collections and nested objects are replaced by their own Copy results. The three strings
        ''' are assigned directly, which is enough because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CScan
            Dim outPut As New CScan
            With outPut
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy

                .PrintInSending = Me.PrintInSending.Copy()
                .ScanFunction = Me.ScanFunction.Copy()
                .ScanDefault = Me.ScanDefault.Copy()

                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality

                .ScanToUsb = Me.ScanToUsb.Copy()
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' Checks members in declaration order and returns False at the first mismatch. String
        ''' members use String.Equals, which is ordinal and case-sensitive, so "standard" does not
        ''' match "Standard". A Nothing string on objInfo gives False, but a Nothing on Me or a
        ''' Nothing objInfo throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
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
            End With
            Return True
        End Function

        ''' <summary>
        ''' These are the allowed texts for the three string properties. The setters do not check
        ''' against them, so any string is stored, copied and compared as given.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        ''' CompressJpeg and CompactPdfQuality use the same three texts, so a value such as "High"
        ''' cannot by itself tell which property it came from.
        ''' </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        ' Content設定
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return Me.myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                Me.myContentSettingList = value
            End Set
        End Property

        ' Subject設定
        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return Me.mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                Me.mySubjectSettingList = value
            End Set
        End Property

        ' Prefix
        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return Me.myPrefixSettingList
            End Get
            Set(ByVal value As CPrefixSettingCollection)
                Me.myPrefixSettingList = value
            End Set
        End Property

        ' Suffix
        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return Me.mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                Me.mySuffixSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live object, not a copy. Changing its members through this getter changes
        ''' this CScan; Copy gives an independent instance.
        ''' </summary>
        Public Property PrintInSending() As CPrintInSending
            Get
                Return Me.myPrintInSending
            End Get
            Set(ByVal value As CPrintInSending)
                Me.myPrintInSending = value
            End Set
        End Property

        ' CScanComponent.ApplicationScan.ScanFunction
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                Me.myScanFunction = value
            End Set
        End Property

        ' CScanComponent.ApplicationScan.ScanDefault
        Public Property ScanDefault() As CScanDefault
            Get
                Return Me.myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                Me.myScanDefault = value
            End Set
        End Property

        ' 2軒濃淡ファイルフォーマット（MH/MMR)
        Public Property CompressMono() As String
            Get
                ' Starts as CompressMono_Mmr. The value stays a plain string, so the XML carries
                ' the text itself, and callers compare it with CompressMono_Mmr or
                ' CompressMono_Mh.
                Return Me.myCompressMono
            End Get
            Set(ByVal value As String)
                Me.myCompressMono = value
            End Set
        End Property

        ' カラー/グレースケールファイルフォーマット（高圧縮/中圧縮/低圧縮）
        Public Property CompressJpeg() As String
            Get
                ' Starts as CompressJpeg_Standard, the middle of the Low, Standard and High texts.
                Return Me.myCompressJpeg
            End Get
            Set(ByVal value As String)
                Me.myCompressJpeg = value
            End Set
        End Property

        ' Compact PDFモード優先度（圧縮率優先/画質優先）
        Public Property CompactPdfQuality() As String
            Get
                ' Starts as CompactPdfQuality_Standard. Like the other two string settings, it is
                ' not checked on set.
                Return Me.myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                Me.myCompactPdfQuality = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals handle this member last, so a mismatch here is only reported once every
        ''' earlier member has compared equal.
        ''' </summary>
        Public Property ScanToUsb() As CScanToUsb
            Get
                Return Me.myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                Me.myScanToUsb = value
            End Set
        End Property

    End Class

End Namespace
