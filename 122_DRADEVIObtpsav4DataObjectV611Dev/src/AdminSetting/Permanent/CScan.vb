' Holds the scan part of the permanent admin settings, serialized with the type name Scan. It
' combines nested parameter objects and collections with string settings, and each string
' setting's expected values are listed as public constants beside it. The strings are the
' serialized form, and only LinearizedPdf also has a Boolean view, which is left out of XML. Copy
' and Equals each cover all 22 members, nested ones through their own Copy and Equals and strings
' directly. Equals returns at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

#Region "CScan Class"

    <XmlType(TypeName:="Scan")> _
    Public Class CScan


#Region "Items - ContentSettingList"

        '-- MOD-IN 2012/12/28 
        Private myContentSettingList As New Parameter.CContentSettingCollection
        ''' <summary>
        ''' Every collection and nested object is created at construction, so Copy and Equals can
        ''' dereference each one without checks on a fresh instance. A Nothing assigned through any
        ''' setter makes both methods throw.
        ''' </summary>
        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property

#End Region

#Region "Items - SubjectSettingList"

        '-- MOD-IN 2012/12/28 
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property

#End Region

#Region "Items - PrefixSettingList"

        '-- MOD-IN 2012/12/28 
        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property

#End Region

#Region "Items - SuffixSettingList"

        '-- MOD-IN 2012/12/28 >>>>
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property
        '-- MOD-IN 2012/12/28 <<<<

#End Region

#Region "Items - PrintInSending"

        Private myPrintInSending As New Parameter.CPrintInSending
        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

#End Region

#Region "Items - ScanFunction"

        '-- MOD-IN 2012/12/28
        Private myScanFunction As New Parameter.CScanPermanentFunction

        ''' <summary>
        ''' The XML element is named Function rather than ScanFunction, so serialized data must use
        ''' that element name to be read back into this property.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

#End Region

#Region "Items - ScanDefault"

        '-- MOD-IN 2012/12/28
        Private myScanDefault As New Parameter.CScanDefault
        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As Parameter.CScanDefault)
                myScanDefault = Value
            End Set
        End Property

#End Region

#Region "Items - CompressMono"
        'No.25-73
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' Defaults to Mmr, with Mh as the other named value. The setter takes any string, so the
        ''' constants describe the expected values but nothing enforces them.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property

#End Region

#Region "Items - CompressJpeg"
        'No.25-74
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        ''' Defaults to Standard, the middle of the Low, Standard and High set.
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property

#End Region

#Region "Items - CompactPdfQuality"
        'No.25-75
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>
        ''' Uses the same three names and the same Standard default as CompressJpeg, but is stored
        ''' and compared as its own field.
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property

#End Region

#Region "Items - ScanToUsb"
        'No.25-76

        'No.25-77
        '-- MOD-IN 2012/12/28
        Private myScanToUsb As New Parameter.CScanToUsb
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property

#End Region

#Region "Items - CompactPDFOperationSetting"
        'No.25-78
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        ''' <summary>
        ''' Defaults to ImageQuality, and Speed is the only other named value.
        ''' </summary>
        Private myCompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality
        Public Property CompactPDFOperationSetting() As String
            Get
                Return myCompactPDFOperationSetting
            End Get
            Set(ByVal Value As String)
                myCompactPDFOperationSetting = Value
            End Set
        End Property

#End Region

#Region "Items - ADFSkewSetting"
        'No.25-79
        Public Const ADFSkewSetting_On As String = "On"
        Public Const ADFSkewSetting_Off As String = "Off"
        Public Const ADFSkewSetting_Auto As String = "Auto"

        ''' <summary>
        ''' Has three named values including Auto, so unlike LinearizedPdf it has no Boolean view. A
        ''' new instance starts at On.
        ''' </summary>
        Private myADFSkewSetting As String = ADFSkewSetting_On

        Public Property ADFSkewSetting() As String
            Get
                Return myADFSkewSetting
            End Get
            Set(ByVal Value As String)
                myADFSkewSetting = Value
            End Set
        End Property

#End Region

#Region "Items - PrefixSuffixDefaultNo"
        'No.25-80
        '-- Const : PrefixSuffixDefaultNo
        Public Const PrefixSuffixDefaultNo_None As String = "None"
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"
        '-- properties
        Private myPrefixSuffixDefaultNo As String = PrefixSuffixDefaultNo_None
        ''' <summary>
        ''' Starts at None, and the other eight constants run from No1 to No8. The value is stored
        ''' and compared as text, so "no1" or "No01" would not match any constant.
        ''' </summary>
        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return myPrefixSuffixDefaultNo
            End Get
            Set(ByVal Value As String)
                myPrefixSuffixDefaultNo = Value
            End Set
        End Property

#End Region

#Region "Items - OcrSetting"
        'No.25-81
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>
        ''' Initialized with the literal Speed, which is the same text as OcrSetting_Speed, so the
        ''' default equals the named constant.
        ''' </summary>
        Private myOcrSetting As String = "Speed"
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property

#End Region

#Region "Items - SearchablePdfLanguageList"
        'No.25-82
        '-- MOD-IN 2012/12/28
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property

#End Region

#Region "Items - LinearizedPdf"
        'No.25-83
        '-- ADD-IN 2012/12/26
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>
        ''' Defaults to On, whereas the On/Off flags in the power settings start at Off.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal Value As String)
                myLinearizedPdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of LinearizedPdf, left out of XML so only the string is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' An empty or missing value is rewritten to On when read. A blank LinearizedPdf
                ' from incoming XML therefore reads as true and from then on is stored, and
                ' compared by Equals, as On.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = CScan.LinearizedPdf_On
                End If
                ' Only the exact text On is true. For example "on", "Off" or any other text gives
                ' False and is left unchanged.
                If myLinearizedPdf.Equals(CScan.LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after any set LinearizedPdf holds exactly On
                ' or Off.
                If value Then
                    myLinearizedPdf = CScan.LinearizedPdf_On
                Else
                    myLinearizedPdf = CScan.LinearizedPdf_Off
                End If
            End Set
        End Property

        '-- ADD-IN 2012/12/26 <<<<

#End Region

#Region "Items - PdfA"
        'No.25-84
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>
        ''' Defaults to Pdf_A_1a. The disabled value is the text Off, not a Pdf_A_ name, so a test
        ''' for disabled has to compare against Pdf_A_Off.
        ''' </summary>
        Private myPdf_A As String = Pdf_A_1a
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal Value As String)
                myPdf_A = Value
            End Set
        End Property

#End Region

#Region "Items - GraphicOutline"
        'No.25-85
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

        ''' <summary>
        ''' Four named levels, and a new instance starts at Off.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal Value As String)
                myGraphicOutline = Value
            End Set
        End Property
#End Region

#Region "Items - ScanFileNameSetting"

        '-- MOD-IN 2012/12/28
        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting
        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal Value As Parameter.CScanFileNameSetting)
                myScanFileNameSetting = Value
            End Set
        End Property
#End Region

#Region "Items - SearchablePdfFileNameCreate"
        'No.28-10
        '-- MOD-IN 2012/12/28
        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate
        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = Value
            End Set
        End Property

#End Region

#Region "Items - Preview"

        '-- MOD-IN 2012/12/28
        Private myPreview As New Parameter.CPreview
        Public Property Preview() As Parameter.CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal Value As Parameter.CPreview)
                myPreview = Value
            End Set
        End Property
#End Region

#Region "Methods"

        '-------------------------------------------------------------------
        '   機能：ディープコピーを行う
        '   引数：なし
        '   戻値：成功の場合データオブジェクトのCopyクラス
        '         失敗の場合Nothing
        '-------------------------------------------------------------------
        Public Function Copy() As CScan
            ' The new object is built with its own fresh defaults, and then every member is
            ' overwritten. Nested objects and collections get the result of their Copy, and
            ' strings are assigned directly, which is enough because strings are immutable.
            Dim objNew As New CScan

            With objNew
                ' The order of these assignments has no effect, because each setter only stores
                ' its value and reads no other member.
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy '-- MOD-IN 2012/12/28
                .SuffixSettingList = Me.SuffixSettingList.Copy '-- MOD-IN 2012/12/28
                .PrintInSending = Me.PrintInSending.Copy
                .ScanFunction = Me.ScanFunction.Copy
                .ScanDefault = Me.ScanDefault.Copy
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                .ScanToUsb = Me.ScanToUsb.Copy '-- MOD-IN 2012/12/28
                .PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
                .CompactPDFOperationSetting = Me.CompactPDFOperationSetting
                .ADFSkewSetting = Me.ADFSkewSetting
                .Pdf_A = Me.Pdf_A
                '-- MOD-IN 2012/12/26
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy '-- MOD-IN 2012/12/28
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy '-- MOD-IN 2012/12/28
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy '-- MOD-IN 2012/12/28
                .Preview = Me.Preview.Copy '-- MOD-IN 2012/12/28
            End With

            Return objNew
        End Function


        '-------------------------------------------------------------------
        '   機能： クラスのデータをすべて比較する
        '   引数： Peopertiesクラス  objInfo : 比較対象のデータ
        '   戻値： True - データがすべて一致
        '         False- データが１つでも異なる
        '-------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' Because of the With block on objInfo, a Nothing argument throws at the first member
            ' access rather than returning False. A Nothing string or nested member on this
            ' instance likewise throws when its Equals is called.
            With objInfo
                ' Members are compared in this order, and the first difference returns False
                ' without running later comparisons. For example, a differing ContentSettingList
                ' returns before any string setting is checked.
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then
                    Return False
                End If

                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then
                    Return False
                End If

                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then '-- MOD-IN 2012/12/28
                    Return False
                End If

                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then '-- MOD-IN 2012/12/28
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

                ' String settings use String.Equals, which is ordinal and case-sensitive, so "Mmr"
                ' and "MMR" count as different values.
                If Not Me.CompressMono.Equals(.CompressMono) Then
                    Return False
                End If

                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then
                    Return False
                End If

                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then
                    Return False
                End If

                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then '-- MOD-IN 2012/12/28
                    Return False
                End If

                If Not Me.PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo) Then
                    Return False
                End If

                If Not Me.CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) Then
                    Return False
                End If

                If Not Me.ADFSkewSetting.Equals(.ADFSkewSetting) Then
                    Return False
                End If

                ' Compared as stored text, so Off and Pdf_A_1a differ, as does any unnamed text
                ' that a caller stored.
                If Not Me.Pdf_A.Equals(.Pdf_A) Then
                    Return False
                End If
                '-- ADD-IN 2012/12/26
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then
                    Return False
                End If

                If Not Me.OcrSetting.Equals(.OcrSetting) Then
                    Return False
                End If

                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then '-- MOD-IN 2012/12/28
                    Return False
                End If

                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then
                    Return False
                End If

                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then '-- MOD-IN 2012/12/28
                    Return False
                End If

                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then '-- MOD-IN 2012/12/28
                    Return False
                End If

                If Not Me.Preview.Equals(.Preview) Then '-- MOD-IN 2012/12/28
                    Return False
                End If
            End With

            ' Reached only when all 22 members matched.
            Return True
        End Function

#End Region

    End Class

#End Region

End Namespace
