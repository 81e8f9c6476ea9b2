' Holds the permanent scan settings, serialized to XML under the type name "Scan". These include
' collections of content, subject, prefix, suffix and searchable-PDF language settings, several
' nested setting objects, and string options whose expected values are the constants below. The
' constructor fills all 22 members, and Copy and Equals walk every one of them without null
' checks. IsLinearizedPdf is the only Boolean wrapper, and it is excluded from XML.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "Contants Declaration"
        ''' <summary>
        ''' Several groups reuse the same text ("Low", "Standard", "High", "On", "Off"), so a stored
        ''' string shows its meaning only through the field that holds it.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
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
        ''' <summary>
        ''' Pdf_A_Off is "Off", but the constructor defaults Pdf_A to Pdf_A_1a, so a new instance
        ''' has PDF/A enabled.
        ''' </summary>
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

#End Region
#Region "Variables"

        ''' <summary>
        ''' The string fields accept any text through their setters; the constants are not enforced.
        ''' </summary>
        Private myContentSettingList As CContentSettingCollection
        Private mySubjectSettingList As CSubjectSettingCollection
        Private myPrefixSettingList As CPrefixSettingCollection
        Private mySuffixSettingList As CSuffixSettingCollection
        Private myPrefixSuffixDefaultNo As String
        Private myPrintInSending As CPrintInSending
        Private myScanFunction As CScanPermanentFunction
        Private myScanDefault As CScanDefault
        Private myCompressMono As String
        Private myCompressJpeg As String
        Private myCompactPdfQuality As String
        Private myScanToUsb As CScanToUsb
        Private myCompactPDFOperationSetting As String
        Private myADFSkewSetting As String
        Private myOcrSetting As String
        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Private myGraphicOutline As String
        Private myPdf_A As String
        Private myLinearizedPdf As String

        Private myScanFileNameSetting As CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As CSearchablePdfFileNameCreate
        Private myPreview As CPreview

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Every member gets a non-Nothing default because Copy and Equals dereference them all.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New CContentSettingCollection
            mySubjectSettingList = New CSubjectSettingCollection
            myPrefixSettingList = New CPrefixSettingCollection
            mySuffixSettingList = New CSuffixSettingCollection
            myPrintInSending = New CPrintInSending
            myScanFunction = New CScanPermanentFunction
            myScanDefault = New CScanDefault
            ' Several defaults are literals that match constants: "Mmr" is CompressMono_Mmr, "On"
            ' is ADFSkewSetting_On, "Speed" is OcrSetting_Speed, "Off" is GraphicOutline_Off and
            ' "On" is LinearizedPdf_On. Editing a constant's value would not change these
            ' defaults.
            myCompressMono = "Mmr"
            myCompressJpeg = "Standard"
            myCompactPdfQuality = "Standard"
            myScanToUsb = New CScanToUsb
            myCompactPDFOperationSetting = CScan.CompactPDFOperationSetting_ImageQuality
            myADFSkewSetting = "On"
            myPrefixSuffixDefaultNo = CScan.PrefixSuffixDefaultNo_None
            myOcrSetting = "Speed"
            mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection
            myGraphicOutline = "Off"
            myPdf_A = CScan.Pdf_A_1a
            myLinearizedPdf = "On"
            myScanFileNameSetting = New CScanFileNameSetting
            mySearchablePdfFileNameCreate = New CSearchablePdfFileNameCreate
            myPreview = New CPreview
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' The setters here and below store the given reference as is, so the caller's collection
        ''' or object becomes shared with this instance.
        ''' </summary>
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is named "Function" regardless of the property name, so renaming the
        ''' property is safe for stored XML but changing this attribute is not.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property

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

        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                myScanToUsb = value
            End Set
        End Property

        Public Property CompactPDFOperationSetting() As String
            Get
                Return myCompactPDFOperationSetting
            End Get
            Set(ByVal value As String)
                myCompactPDFOperationSetting = value
            End Set
        End Property

        Public Property ADFSkewSetting() As String
            Get
                Return myADFSkewSetting
            End Get
            Set(ByVal value As String)
                myADFSkewSetting = value
            End Set
        End Property

        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return myPrefixSuffixDefaultNo
            End Get
            Set(ByVal value As String)
                myPrefixSuffixDefaultNo = value
            End Set
        End Property

        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal value As String)
                myOcrSetting = value
            End Set
        End Property


        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        ''' <summary>
        ''' When the field is empty or Nothing, the getter rewrites it to "On", matching the
        ''' constructor default, and then returns True. This differs from CPower, where empty
        ''' becomes "Off". Only an exact "On" reads True, so "on" or "Off" gives False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsLinearizedPdf() As Boolean
            Get
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If

                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the LinearizedPdf_On and LinearizedPdf_Off constants.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property


        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
        End Property

        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal value As CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal value As CPreview)
                myPreview = value
            End Set
        End Property
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' All collections and nested objects are duplicated through their own Copy methods, so
        ''' edits to the copy's lists leave this instance untouched. The ten string options are
        ''' shared, which is harmless because strings are immutable.
        ''' </summary>
        Public Function Copy() As CScan
            Dim objInfo As New CScan
            objInfo.ContentSettingList = Me.ContentSettingList.Copy
            objInfo.SubjectSettingList = Me.SubjectSettingList.Copy
            objInfo.PrefixSettingList = Me.PrefixSettingList.Copy
            objInfo.SuffixSettingList = Me.SuffixSettingList.Copy
            objInfo.PrintInSending = Me.PrintInSending.Copy
            objInfo.ScanFunction = Me.ScanFunction.Copy
            objInfo.ScanDefault = Me.ScanDefault.Copy
            objInfo.CompressMono = Me.CompressMono
            objInfo.CompressJpeg = Me.CompressJpeg
            objInfo.CompactPdfQuality = Me.CompactPdfQuality
            objInfo.ScanToUsb = Me.ScanToUsb.Copy
            objInfo.PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
            objInfo.CompactPDFOperationSetting = Me.CompactPDFOperationSetting
            objInfo.ADFSkewSetting = Me.ADFSkewSetting
            objInfo.Pdf_A = Me.Pdf_A
            objInfo.LinearizedPdf = Me.LinearizedPdf
            objInfo.OcrSetting = Me.OcrSetting
            objInfo.SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy
            objInfo.GraphicOutline = Me.GraphicOutline
            objInfo.ScanFileNameSetting = Me.ScanFileNameSetting.Copy
            objInfo.SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy
            objInfo.Preview = Me.Preview.Copy
            Return objInfo

        End Function

        ''' <summary>
        ''' This overload runs only for a CScan-typed argument, which must not be Nothing. Members
        ''' are tested in a fixed order and the first mismatch returns False. Collections use their
        ''' own Equals, and string options compare case-sensitively, so "standard" and "Standard"
        ''' differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean

            Dim objOther As CScan = objInfo

            If Not Me.ContentSettingList.Equals(objOther.ContentSettingList) Then
                Return False
            ElseIf Not Me.SubjectSettingList.Equals(objOther.SubjectSettingList) Then
                Return False
            ElseIf Not Me.PrefixSettingList.Equals(objOther.PrefixSettingList) Then
                Return False
            ElseIf Not Me.SuffixSettingList.Equals(objOther.SuffixSettingList) Then
                Return False
            ElseIf Not Me.PrintInSending.Equals(objOther.PrintInSending) Then
                Return False
            ElseIf Not Me.ScanFunction.Equals(objOther.ScanFunction) Then
                Return False
            ElseIf Not Me.ScanDefault.Equals(objOther.ScanDefault) Then
                Return False
            ElseIf Not Me.CompressMono.Equals(objOther.CompressMono) Then
                Return False
            ElseIf Not Me.CompressJpeg.Equals(objOther.CompressJpeg) Then
                Return False
            ElseIf Not Me.CompactPdfQuality.Equals(objOther.CompactPdfQuality) Then
                Return False
            ElseIf Not Me.ScanToUsb.Equals(objOther.ScanToUsb) Then
                Return False
            ElseIf Not Me.PrefixSuffixDefaultNo.Equals(objOther.PrefixSuffixDefaultNo) Then
                Return False
            ElseIf Not Me.CompactPDFOperationSetting.Equals(objOther.CompactPDFOperationSetting) Then
                Return False
            ElseIf Not Me.ADFSkewSetting.Equals(objOther.ADFSkewSetting) Then
                Return False
            ElseIf Not Me.Pdf_A.Equals(objOther.Pdf_A) Then
                Return False
            ElseIf Not Me.LinearizedPdf.Equals(objOther.LinearizedPdf) Then
                Return False
            ElseIf Not Me.OcrSetting.Equals(objOther.OcrSetting) Then
                Return False
            ElseIf Not Me.SearchablePdfLanguageList.Equals(objOther.SearchablePdfLanguageList) Then
                Return False
            ElseIf Not Me.GraphicOutline.Equals(objOther.GraphicOutline) Then
                Return False
            ElseIf Not Me.ScanFileNameSetting.Equals(objOther.ScanFileNameSetting) Then
                Return False
            ElseIf Not Me.SearchablePdfFileNameCreate.Equals(objOther.SearchablePdfFileNameCreate) Then
                Return False
            ElseIf Not Me.Preview.Equals(objOther.Preview) Then
                Return False
            End If

            objOther = Nothing
            Return True

        End Function
#End Region


    End Class
End Namespace
