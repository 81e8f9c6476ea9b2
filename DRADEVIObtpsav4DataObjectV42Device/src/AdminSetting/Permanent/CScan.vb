Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

#Region "3 Scan"
    ''' <summary>
    ''' All information of Scan
    ''' </summary>
    <System.Xml.Serialization.XmlType("Scan")> _
    Public Class CScan
        ''' <summary>
        ''' value of Mmr as Compress Mono
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>
        ''' value of Mh as Compress Mono
        ''' </summary>
        Public Const CompressMono_Mh As String = "Mh"
        ''' <summary>
        ''' value of Low as JPEG Compression
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>
        ''' value of Standard as JPEG Compression
        ''' </summary>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>
        ''' value of High as JPEG Compression
        ''' </summary>
        Public Const CompressJpeg_High As String = "High"
        ''' <summary>
        ''' value of Low as Compact PDF Quality
        ''' </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>
        ''' value of Standard as Compact PDF Quality
        ''' </summary>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>
        ''' value of High as Compact PDF Quality
        ''' </summary>
        Public Const CompactPdfQuality_High As String = "High"
        ''' <summary>
        ''' value of Speed as OCR setting
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>
        ''' value of Precision as OCR setting
        ''' </summary>
        Public Const OcrSetting_Precision As String = "Precision"
        ''' <summary>
        ''' value of Off as Graphic Outline
        ''' </summary>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>
        ''' value of Low as Graphic Outline
        ''' </summary>
        Public Const GraphicOutline_Low As String = "Low"
        ''' <summary>
        ''' value of Middle as Graphic Outline
        ''' </summary>
        Public Const GraphicOutline_Middle As String = "Middle"
        ''' <summary>
        ''' value of High as Graphic Outline
        ''' </summary>
        Public Const GraphicOutline_High As String = "High"


        '== Property ==
        ''' <summary>collection of Content setting information</summary>
		Public Property ContentSettingList() As CContentSettingCollection
			Get
				' The class serializes under the XML type name "Scan", set on the class. Renaming
				' the class does not change the XML.
				Return myContentSettingList
			End Get
			Set(ByVal Value As CContentSettingCollection)
				myContentSettingList = Value
			End Set
		End Property
        ''' <summary>
        ''' Each collection starts as a new instance so that Copy and Equals can call into it
        ''' without a Nothing check.
        ''' </summary>
        Private myContentSettingList As New CContentSettingCollection

        ''' <summary>collection of Subject setting information</summary>
		Public Property SubjectSettingList() As CSubjectSettingCollection
			Get
				Return mySubjectSettingList
			End Get
			Set(ByVal Value As CSubjectSettingCollection)
				mySubjectSettingList = Value
			End Set
		End Property
        Private mySubjectSettingList As New CSubjectSettingCollection

        ''' <summary>collection of Prefix setting information</summary>
		Public Property PrefixSettingList() As CPrefixSettingCollection
			Get
				Return myPrefixSettingList
			End Get
			Set(ByVal Value As CPrefixSettingCollection)
				myPrefixSettingList = Value
			End Set
		End Property
        Private myPrefixSettingList As New CPrefixSettingCollection

        ''' <summary>collection of Suffix setting information</summary>
		Public Property SuffixSettingList() As CSuffixSettingCollection
			Get
				Return mySuffixSettingList
			End Get
			Set(ByVal Value As CSuffixSettingCollection)
				mySuffixSettingList = Value
			End Set
		End Property
        Private mySuffixSettingList As New CSuffixSettingCollection

        ''' <summary>Print in Sending information</summary>
        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property
        Private myPrintInSending As CPrintInSending = New CPrintInSending

        ''' <summary>Scan function information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property
        ''' <summary>
        ''' This is serialized under the element name "Function", not "ScanFunction". Renaming the
        ''' property leaves the XML unchanged, but changing the attribute breaks the SOAP contract.
        ''' </summary>
        Private myScanFunction As CScanPermanentFunction = New CScanPermanentFunction

        ''' <summary>Scan Default information</summary>
        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As CScanDefault)
                myScanDefault = Value
            End Set
        End Property
        Private myScanDefault As CScanDefault = New CScanDefault

        ''' <summary>Compress Mono information</summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to CompressMono_Mmr. The setter does not check values against the constants.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr

        ''' <summary>Compress JPEG information</summary>
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to CompressJpeg_Standard. CompressJpeg and CompactPdfQuality use identical
        ''' strings ("Low", "Standard", "High"), so a value alone does not show which property it
        ''' belongs to.
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard

        ''' <summary>Compact PDF Quality information</summary>
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to CompactPdfQuality_Standard. There is no check against the constants.
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard

        ''' <summary>Scan to USB information</summary>
        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property
        Private myScanToUsb As CScanToUsb = New CScanToUsb

        ''' <summary>OCR Setting information</summary>
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to OcrSetting_Speed. There is no check against the constants.
        ''' </summary>
        Private myOcrSetting As String = OcrSetting_Speed

        ''' <summary>Searchable PDF library information</summary>
        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as a new instance, like the other collections, so that Copy and Equals never see
        ''' Nothing.
        ''' </summary>
        Private mySearchablePdfLanguageList As New CSearchablePdfLanguageCollection

        ''' <summary>Graphic Outline</summary>
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal Value As String)
                myGraphicOutline = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to GraphicOutline_Off. The setter takes any string.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off

        '== New ==
        ''' <summary>
        ''' Default constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        '== Method ==
        ''' <summary>
        ''' Make a copy of this instance.
        ''' </summary>
        ''' <returns> 
        ''' Copied instance.
        '''</returns>
        Public Function Copy() As CScan
            ' Copy and Equals list the same fourteen properties. A property added to one but not
            ' the other is either dropped from copies or ignored in comparisons.
            Dim objInfo As New CScan

            With objInfo
                ' Collections and nested objects are duplicated through their own Copy. A Nothing
                ' member throws NullReferenceException.
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .PrintInSending = PrintInSending.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                ' String settings are assigned directly, which is enough because .NET strings are
                ' immutable.
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                .ScanToUsb = ScanToUsb.Copy
                .OcrSetting = OcrSetting
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy
                .GraphicOutline = GraphicOutline
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' check if all propertys of the two instances are identical
        ''' </summary>
        ''' <param name="objInfo">A instance to be compared</param>
        ''' <returns>True if equivalent
        ''' False if not </returns>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            With objInfo
                ' Members are accessed without Me, but they are still this instance's properties,
                ' compared with those of objInfo. A Nothing argument throws
                ' NullReferenceException. The first mismatch returns False.
                If Not ContentSettingList.Equals(.ContentSettingList) Then
                    Return False
                End If
                If Not SubjectSettingList.Equals(.SubjectSettingList) Then
                    Return False
                End If
                If Not PrefixSettingList.Equals(.PrefixSettingList) Then
                    Return False
                End If
                If Not SuffixSettingList.Equals(.SuffixSettingList) Then
                    Return False
                End If
                If Not PrintInSending.Equals(.PrintInSending) Then
                    Return False
                End If
                If Not ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If
                If Not ScanDefault.Equals(.ScanDefault) Then
                    Return False
                End If
                ' String settings are compared ordinally and case-sensitively: "mmr" and "Mmr"
                ' differ. A Nothing value on this side throws.
                If Not CompressMono.Equals(.CompressMono) Then
                    Return False
                End If
                If Not CompressJpeg.Equals(.CompressJpeg) Then
                    Return False
                End If
                If Not CompactPdfQuality.Equals(.CompactPdfQuality) Then
                    Return False
                End If
                If Not ScanToUsb.Equals(.ScanToUsb) Then
                    Return False
                End If
                If Not OcrSetting.Equals(.OcrSetting) Then
                    Return False
                End If
                ' Whether order matters here depends on CSearchablePdfLanguageCollection.Equals.
                If Not SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then
                    Return False
                End If
                If Not GraphicOutline.Equals(.GraphicOutline) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
#End Region


#Region "3.3 Scanner Image Area"
    ''' <summary>
    ''' All information of Scanner Image Area
    ''' </summary>
    Public Class CScannerImageArea
        '== Property ==
        ''' <summary>Auto Outer Erase information</summary>
        ''' <remarks>
        ''' Delete all settings in genaral purpose
        ''' </remarks>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "". Equals works on "", but a Nothing value set through the setter makes
        ''' Equals throw on this side.
        ''' </summary>
        Private myAutoOuterErase As String = ""

        ''' <summary>Auto Erase information</summary>
        Public Property AutoErase() As CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As CAutoErase)
                myAutoErase = Value
            End Set
        End Property
        Private myAutoErase As CAutoErase = New CAutoErase

        ''' <summary>Repeat Adjust information</summary>
        ''' <remarks>
        ''' Delete all settings in genaral purpose
        ''' </remarks>
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "", under the same Nothing rule as AutoOuterErase.
        ''' </summary>
        Private myRepeatAdjust As String = ""

        ''' <summary>ADF Outer Erase information</summary>
        ''' <remarks>
        ''' Delete all settings in genaral purpose
        ''' </remarks>
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "", under the same Nothing rule as AutoOuterErase.
        ''' </summary>
        Private myAdfOuterErase As String = ""

        '== New ==
        ''' <summary>
        ''' Defult constractor
        ''' </summary>
        Public Sub New()

        End Sub

        '== Method ==
        ''' <summary>
        ''' Make a copy of this instance
        ''' </summary>
        ''' <returns>
        ''' copied instance.
        ''' </returns>
        Public Function Copy() As CScannerImageArea
            Dim objInfo As New CScannerImageArea

            With objInfo
                ' The strings are assigned directly, and only AutoErase is duplicated through its
                ' own Copy.
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With

            Return objInfo
        End Function

#Region " Not Use Class Property "
        ''' <summary>
        ''' check if all propertys of the two instances are identical
        ''' </summary>
        ''' <param name="objInfo">A instance to be compared</param>
        ''' <returns>True if equivalent
        ''' False if not </returns>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' A Nothing argument throws NullReferenceException. The first mismatch returns False.
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then
                    Return False
                End If
                ' AutoErase is compared through CAutoErase.Equals. A Nothing AutoErase on this
                ' side throws.
                If Not Me.AutoErase.Equals(.AutoErase) Then
                    Return False
                End If
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then
                    Return False
                End If
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
#End Region

End Namespace
