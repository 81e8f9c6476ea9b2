' Holds the permanent scan settings, serialized under the type name Scan. It has five collections,
' ten nested parameter objects and string options whose accepted texts are declared as constants.
' The constructor gives all 22 members a non-null value, and Copy and Equals depend on that
' because they dereference each member without checks. Copy and Equals cover the same 22 members;
' they hand collections and nested objects to their own Copy and Equals and treat strings as
' immutable values. IsLinearizedPdf is a Boolean view of LinearizedPdf kept out of the XML.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' スキャン
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

        ''' <summary>
        ''' Created by the constructor, then copied and compared through its own Copy and Equals.
        ''' Like every other member, it must stay non-null for those two methods to work.
        ''' </summary>
        Private myContentSettingList As CContentSettingCollection
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return Me.myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                Me.myContentSettingList = value
            End Set
        End Property

        Private mySubjectSettingList As Parameter.CSubjectSettingCollection
        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return Me.mySubjectSettingList
            End Get
            Set(ByVal value As Parameter.CSubjectSettingCollection)
                Me.mySubjectSettingList = value
            End Set
        End Property
        Private myPrefixSettingList As Parameter.CPrefixSettingCollection
        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return Me.myPrefixSettingList
            End Get
            Set(ByVal value As Parameter.CPrefixSettingCollection)
                Me.myPrefixSettingList = value
            End Set
        End Property

        Private mySuffixSettingList As Parameter.CSuffixSettingCollection
        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return Me.mySuffixSettingList
            End Get
            Set(ByVal value As Parameter.CSuffixSettingCollection)
                Me.mySuffixSettingList = value
            End Set
        End Property

        Private myPrintInSending As Parameter.CPrintInSending
        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return Me.myPrintInSending
            End Get
            Set(ByVal value As Parameter.CPrintInSending)
                Me.myPrintInSending = value
            End Set
        End Property

        Private myScanFunction As Parameter.CScanPermanentFunction
        ''' <summary>
        ''' Serialized as an element named Function, not ScanFunction. Renaming the property leaves
        ''' the XML unchanged, while editing this attribute changes the stored format.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanPermanentFunction)
                Me.myScanFunction = value
            End Set
        End Property

        Private myScanDefault As Parameter.CScanDefault
        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return Me.myScanDefault
            End Get
            Set(ByVal value As Parameter.CScanDefault)
                Me.myScanDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Holds CompressMono_Mmr, the default, or CompressMono_Mh; the setter stores any string.
        ''' </summary>
        Private myCompressMono As String
        Public Property CompressMono() As String
            Get
                Return Me.myCompressMono
            End Get
            Set(ByVal value As String)
                Me.myCompressMono = value
            End Set
        End Property

        ''' <summary>
        ''' Takes the texts Low, Standard or High and defaults to Standard; CompactPdfQuality uses
        ''' the same three texts.
        ''' </summary>
        Private myCompressJpeg As String
        Public Property CompressJpeg() As String
            Get
                Return Me.myCompressJpeg
            End Get
            Set(ByVal value As String)
                Me.myCompressJpeg = value
            End Set
        End Property

        Private myCompactPdfQuality As String
        Public Property CompactPdfQuality() As String
            Get
                Return Me.myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                Me.myCompactPdfQuality = value
            End Set
        End Property

        Private myScanToUsb As Parameter.CScanToUsb
        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return Me.myScanToUsb
            End Get
            Set(ByVal value As Parameter.CScanToUsb)
                Me.myScanToUsb = value
            End Set
        End Property

        ''' <summary>
        ''' ImageQuality by default, or Speed.
        ''' </summary>
        Private myCompactPDFOperationSetting As String
        Public Property CompactPDFOperationSetting() As String
            Get
                Return Me.myCompactPDFOperationSetting
            End Get

            Set(ByVal value As String)
                Me.myCompactPDFOperationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Takes ADFSkewSetting_On, ADFSkewSetting_Off or ADFSkewSetting_Auto, with On as the
        ''' default.
        ''' </summary>
        Private myADFSkewSetting As String
        Public Property ADFSkewSetting() As String
            Get
                Return Me.myADFSkewSetting
            End Get
            Set(ByVal value As String)
                Me.myADFSkewSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Takes None or No1 through No8. The value is stored as text, not as a number, so it must
        ''' be written exactly as a constant, for example "No3".
        ''' </summary>
        Private myPrefixSuffixDefaultNo As String
        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return Me.myPrefixSuffixDefaultNo
            End Get

            Set(ByVal value As String)
                Me.myPrefixSuffixDefaultNo = value
            End Set
        End Property

        ''' <summary>
        ''' Speed, the default, or Precision.
        ''' </summary>
        Private myOcrSetting As String
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal value As String)
                myOcrSetting = value
            End Set
        End Property

        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return Me.mySearchablePdfLanguageList
            End Get
            Set(ByVal value As CSearchablePdfLanguageCollection)
                Me.mySearchablePdfLanguageList = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the text On or Off; IsLinearizedPdf reads and writes the same field.
        ''' </summary>
        Private myLinearizedPdf As String
        Public Property LinearizedPdf() As String
            Get
                Return Me.myLinearizedPdf
            End Get
            Set(ByVal value As String)
                Me.myLinearizedPdf = value
            End Set
        End Property

        ''' <summary>
        ''' Pdf_A_Off stores the plain text Off, while the other two values store text identical to
        ''' their constant names.
        ''' </summary>
        Private myPdf_A As String
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property

        ''' <summary>
        ''' Takes Off, Low, Middle or High, with Off as the default.
        ''' </summary>
        Private myGraphicOutline As String
        Public Property GraphicOutline() As String
            Get
                Return Me.myGraphicOutline
            End Get
            Set(ByVal value As String)
                Me.myGraphicOutline = value
            End Set
        End Property

        Private myScanFileNameSetting As Parameter.CScanFileNameSetting
        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return Me.myScanFileNameSetting
            End Get
            Set(ByVal value As Parameter.CScanFileNameSetting)
                Me.myScanFileNameSetting = value
            End Set
        End Property

        Private mySearchablePdfFileNameCreate As Parameter.CSearchablePdfFileNameCreate
        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return Me.mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As Parameter.CSearchablePdfFileNameCreate)
                Me.mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Private myPreview As Parameter.CPreview
        Public Property Preview() As Parameter.CPreview
            Get
                Return Me.myPreview
            End Get
            Set(ByVal value As Parameter.CPreview)
                Me.myPreview = value
            End Set
        End Property

        ''' <summary>
        ''' Accepted texts for the string properties. Nothing enforces them: the setters store any
        ''' string, and Equals and IsLinearizedPdf compare ordinally and case-sensitively.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        ''' <summary>
        ''' These repeat the CompressJpeg texts but are declared separately, so changing one set
        ''' leaves the other unchanged.
        ''' </summary>
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        Public Const ADFSkewSetting_On As String = "On"
        Public Const ADFSkewSetting_Off As String = "Off"
        Public Const ADFSkewSetting_Auto As String = "Auto"

        Public Const PrefixSuffixDefaultNo_None As String = "None"
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"

        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myContentSettingList = New CContentSettingCollection()
            Me.mySubjectSettingList = New Parameter.CSubjectSettingCollection
            Me.myPrefixSettingList = New Parameter.CPrefixSettingCollection
            Me.mySuffixSettingList = New Parameter.CSuffixSettingCollection
            Me.myPrintInSending = New Parameter.CPrintInSending
            Me.myScanFunction = New Parameter.CScanPermanentFunction
            Me.myScanDefault = New Parameter.CScanDefault
            ' String defaults are Mmr for CompressMono and Standard for both CompressJpeg and
            ' CompactPdfQuality.
            Me.myCompressMono = CompressMono_Mmr
            Me.myCompressJpeg = CompressJpeg_Standard
            Me.myCompactPdfQuality = CompactPdfQuality_Standard
            Me.myScanToUsb = New Parameter.CScanToUsb
            Me.myCompactPDFOperationSetting = CompactPDFOperationSetting_ImageQuality
            Me.myADFSkewSetting = ADFSkewSetting_On
            Me.myPrefixSuffixDefaultNo = PrefixSuffixDefaultNo_None
            ' OcrSetting, GraphicOutline and LinearizedPdf are set from literals equal to
            ' OcrSetting_Speed, GraphicOutline_Off and LinearizedPdf_On. If those constants
            ' change, these literals don't follow.
            Me.myOcrSetting = "Speed"
            Me.mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection()
            Me.myGraphicOutline = "Off"
            ' Pdf_A defaults to Pdf_A_1a rather than Pdf_A_Off.
            Me.myPdf_A = Pdf_A_1a
            Me.myLinearizedPdf = "On"
            Me.myScanFileNameSetting = New Parameter.CScanFileNameSetting
            Me.mySearchablePdfFileNameCreate = New Parameter.CSearchablePdfFileNameCreate
            Me.myPreview = New Parameter.CPreview
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を生成。
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        Public Function Copy() As CScan
            ' Starts from a default CScan and overwrites all 22 members. A member added to the
            ' class but left out here keeps its constructor default in the copy.
            Dim objNewScan As New CScan
            With objNewScan
                ' Collections and nested parameter objects go through their own Copy instead of
                ' sharing references with the source.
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
                ' The assignment order differs slightly from the field order but has no effect,
                ' since each setter only stores its value.
                .PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
                .CompactPDFOperationSetting = Me.CompactPDFOperationSetting
                .ADFSkewSetting = Me.ADFSkewSetting
                .Pdf_A = Me.Pdf_A
                .LinearizedPdf = Me.LinearizedPdf
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
                .GraphicOutline = Me.GraphicOutline
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
                .Preview = Me.Preview.Copy
            End With
            Return objNewScan
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:オブジェクトのデータ内容は等しい / False:オブジェクトのデータ内容は異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' Overloads, not Overrides: used only when the argument is statically a CScan, while
            ' Object.Equals and hashing still compare references. objInfo and each member on both
            ' sides must be non-null, and the first mismatch returns False without checking the
            ' rest.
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
                ' String members compare ordinally and case-sensitively, so "mmr" does not equal
                ' CompressMono_Mmr.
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
                If Not Me.CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) Then
                    Return False
                End If
                If Not Me.ADFSkewSetting.Equals(.ADFSkewSetting) Then
                    Return False
                End If
                If Not Me.Pdf_A.Equals(.Pdf_A) Then
                    Return False
                End If
                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then
                    Return False
                End If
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
                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then
                    Return False
                End If
                If Not Me.Preview.Equals(.Preview) Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "ヘルパープロパティ"
        ''' <summary>
        ''' XmlIgnore keeps this out of the XML; LinearizedPdf carries the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' A Nothing or empty LinearizedPdf is treated as On and written back, matching the
                ' constructor default; the CPower helpers fall back to Off instead. So after
                ' LinearizedPdf is set to Nothing, a read returns True and the field becomes "On".
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If

                ' Only the exact text On gives True; Off or any unrecognised text reads as False
                ' and is left unchanged.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writing always stores LinearizedPdf_On or LinearizedPdf_Off.
                If value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
