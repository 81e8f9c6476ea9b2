' Holds the permanent scan settings, serialized as the Scan XML type. They consist of content,
' subject, prefix and suffix collections, nested parameter objects for functions, defaults, USB,
' file naming and preview, and string options whose allowed spellings are the public constants
' beside them. Property initializers give every property a default, so a freshly constructed or
' partly deserialized object is complete. Copy and Equals both cover all nineteen stored
' properties, while IsLinearizedPdf is an XML-ignored Boolean view of LinearizedPdf.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
  <XmlType(TypeName:="Scan")> _
  Public Class CScan
    Public Sub New()
    End Sub

    Property ContentSettingList As Parameter.CContentSettingCollection = New Parameter.CContentSettingCollection
    Property SubjectSettingList As Parameter.CSubjectSettingCollection = New Parameter.CSubjectSettingCollection
    Property PrefixSettingList As Parameter.CPrefixSettingCollection = New Parameter.CPrefixSettingCollection
    Property SuffixSettingList As Parameter.CSuffixSettingCollection = New Parameter.CSuffixSettingCollection

    Property PrintInSending As Parameter.CPrintInSending = New Parameter.CPrintInSending

    ''' <summary>
    ''' Stored in XML as a Function element rather than under the property name.
    ''' </summary>
    <XmlElement(ElementName:="Function")> _
    Property ScanFunction As Parameter.CScanPermanentFunction = New Parameter.CScanPermanentFunction
    Property ScanDefault As Parameter.CScanDefault = New Parameter.CScanDefault
    ''' <summary>
    ''' Values for CompressMono, whose default is "Mmr". Strings are compared with String.Equals, so
    ''' spelling and case must match exactly.
    ''' </summary>
    Public Const CompressMono_Mmr As String = "Mmr"
    Public Const CompressMono_Mh As String = "Mh"

    Property CompressMono As String = CompressMono_Mmr
    Public Const CompressJpeg_Low As String = "Low"
    Public Const CompressJpeg_Standard As String = "Standard"
    Public Const CompressJpeg_High As String = "High"

    Property CompressJpeg As String = CompressJpeg_Standard
    Public Const CompactPdfQuality_Low As String = "Low"
    Public Const CompactPdfQuality_Standard As String = "Standard"
    Public Const CompactPdfQuality_High As String = "High"

    Property CompactPdfQuality As String = CompactPdfQuality_Standard
    Property ScanToUsb As Parameter.CScanToUsb = New Parameter.CScanToUsb
    Public Const OcrSetting_Speed As String = "Speed"
    Public Const OcrSetting_Precision As String = "Precision"

    Property OcrSetting As String = OcrSetting_Speed
    Property SearchablePdfLanguageList As Parameter.CSearchablePdfLanguageCollection = New Parameter.CSearchablePdfLanguageCollection

    ''' <summary>
    ''' GraphicOutline and Pdf_A have constants but no Boolean wrapper. GraphicOutline defaults to
    ''' the literal "Off", which equals GraphicOutline_Off. Pdf_A defaults to Pdf_A_1a rather than
    ''' Pdf_A_Off.
    ''' </summary>
    Public Const GraphicOutline_Off As String = "Off"
    Public Const GraphicOutline_Low As String = "Low"
    Public Const GraphicOutline_Middle As String = "Middle"
    Public Const GraphicOutline_High As String = "High"
    Public Const Pdf_A_1a As String = "Pdf_A_1a"
    Public Const Pdf_A_1b As String = "Pdf_A_1b"
    Public Const Pdf_A_Off As String = "Off"

    Public Const LinearizedPdf_On As String = "On"
    Public Const LinearizedPdf_Off As String = "Off"

    ''' <summary>
    ''' A null or empty LinearizedPdf is rewritten to "On" on read, matching its default, so a
    ''' missing value reports True and the field changes. This differs from CPower, whose Is*
    ''' getters normalize to "Off". The setter writes the literal "Off", the same text as
    ''' LinearizedPdf_Off.
    ''' </summary>
    <XmlIgnore()> _
    Property IsLinearizedPdf As Boolean
      Get
        If String.IsNullOrEmpty(LinearizedPdf) Then
          LinearizedPdf = LinearizedPdf_On
        End If
        If LinearizedPdf.Equals(LinearizedPdf_On) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          LinearizedPdf = LinearizedPdf_On
        Else
          LinearizedPdf = "Off"
        End If
      End Set
    End Property

    Property LinearizedPdf As String = LinearizedPdf_On
    Property Pdf_A As String = Pdf_A_1a
    Property GraphicOutline As String = "Off"
    Property ScanFileNameSetting As Parameter.CScanFileNameSetting = New Parameter.CScanFileNameSetting
    Property SearchablePdfFileNameCreate As Parameter.CSearchablePdfFileNameCreate = New Parameter.CSearchablePdfFileNameCreate

    Property Preview As Parameter.CPreview = New Parameter.CPreview

    ''' <summary>
    ''' Collections and nested objects are copied through their own Copy methods, and strings are
    ''' assigned directly. IsLinearizedPdf needs no copying because it only reads LinearizedPdf.
    ''' </summary>
    Public Function Copy() As CScan
      Dim obj As New CScan

      With obj
        .ContentSettingList = Me.ContentSettingList.Copy()
        .SubjectSettingList = Me.SubjectSettingList.Copy()
        .PrefixSettingList = Me.PrefixSettingList.Copy()
        .SuffixSettingList = Me.SuffixSettingList.Copy()

        .PrintInSending = Me.PrintInSending.Copy()

        .ScanFunction = Me.ScanFunction.Copy()
        .ScanDefault = Me.ScanDefault.Copy()
        .CompressMono = Me.CompressMono
        .CompressJpeg = Me.CompressJpeg
        .CompactPdfQuality = Me.CompactPdfQuality
        .ScanToUsb = Me.ScanToUsb.Copy()
        .Pdf_A = Me.Pdf_A
        .LinearizedPdf = Me.LinearizedPdf
        .OcrSetting = Me.OcrSetting
        .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy()
        .GraphicOutline = Me.GraphicOutline
        .ScanFileNameSetting = Me.ScanFileNameSetting.Copy()
        .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()

        .Preview = Me.Preview.Copy()
      End With

      Return obj
    End Function

    ''' <summary>
    ''' Checks properties in the same order as Copy and returns False at the first difference.
    ''' String comparison is ordinal and case-sensitive. A Nothing argument throws
    ''' NullReferenceException when its first member is read. Because this overloads rather than
    ''' overrides Object.Equals, code that holds the argument as Object gets reference equality
    ''' instead.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
      With objInfo
        If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
        If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
        If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
        If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
        If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
        If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
        If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False
        If Me.CompressMono.Equals(.CompressMono) = False Then Return False
        If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
        If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
        If Me.ScanToUsb.Equals(.ScanToUsb) = False Then Return False
        If Me.Pdf_A.Equals(.Pdf_A) = False Then Return False
        If Me.LinearizedPdf.Equals(.LinearizedPdf) = False Then Return False
        If Me.OcrSetting.Equals(.OcrSetting) = False Then Return False
        If Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then Return False
        If Me.GraphicOutline.Equals(.GraphicOutline) = False Then Return False
        If Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then Return False
        If Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then Return False

        If Me.Preview.Equals(.Preview) = False Then Return False
      End With
      Return True
    End Function
  End Class
End Namespace
