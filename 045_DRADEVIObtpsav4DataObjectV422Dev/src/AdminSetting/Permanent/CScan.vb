' Holds scan settings as an XML type named "Scan". These are text-setting collections, nested
' function, default, USB and print-in-sending objects, and string choices for compression, PDF
' quality, OCR and graphic outline. Every field is initialized, so a new instance has no Nothing
' member. Copy builds a fresh instance, assigning each nested object's Copy result and each string
' directly. Equals walks the same members in the same order and returns False at the first that
' differs, so both instances need every member set.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	<XmlType(TypeName:="Scan")> _
	Public Class CScan
		''' <summary>
		''' The four collections start empty, not Nothing, so Copy and Equals can call them on a new
		''' instance.
		''' </summary>
		Private myContentSettingList As New CContentSettingCollection
		Private mySubjectSettingList As New CSubjectSettingCollection
		Private myPrefixSettingList As New CPrefixSettingCollection
		Private mySuffixSettingList As New CSuffixSettingCollection
		Private myPrintInSending As New CPrintInSending 'V3L33-392
		Private myScanFunction As New CScanPermanentFunction
		Private myScanDefault As New CScanDefault
		''' <summary>
		''' The string defaults come from the constants below: Mmr, Standard, Standard, Speed and
		''' Off.
		''' </summary>
		Private myCompressMono As String = CompressMono_Mmr
		Private myCompressJpeg As String = CompressJpeg_Standard
		Private myCompactPdfQuality As String = CompactPdfQuality_Standard
		Private myScanToUsb As New CScanToUsb
		Private myOcrSetting As String = OcrSetting_Speed
		Private mySearchablePdfLanguageList As New CSearchablePdfLanguageCollection
		Private myGraphicOutline As String = GraphicOutline_Off 'V3L34-405

		''' <summary>
		''' These constants give the known values and defaults for the string settings. The setters
		''' store whatever text they receive.
		''' </summary>
		Public Const CompressMono_Mmr As String = "Mmr"
		Public Const CompressMono_Mh As String = "Mh"

		''' <summary>
		''' The Low/Standard/High texts match those of CompactPdfQuality, so a value alone does not
		''' show which setting it came from.
		''' </summary>
		Public Const CompressJpeg_Low As String = "Low"
		Public Const CompressJpeg_Standard As String = "Standard"
		Public Const CompressJpeg_High As String = "High"

		Public Const CompactPdfQuality_Low As String = "Low"
		Public Const CompactPdfQuality_Standard As String = "Standard"
		Public Const CompactPdfQuality_High As String = "High"

		Public Const OcrSetting_Speed As String = "Speed"
		Public Const OcrSetting_Precision As String = "Precision"

		''' <summary>
		''' GraphicOutline has four levels, with Off as the default.
		''' </summary>
		Public Const GraphicOutline_Off As String = "Off" 'V3L34-405
		Public Const GraphicOutline_Low As String = "Low" 'V3L34-405
		Public Const GraphicOutline_Middle As String = "Middle" 'V3L34-405
		Public Const GraphicOutline_High As String = "High" 'V3L34-405

		Public Property ContentSettingList() As CContentSettingCollection
			Get
				Return myContentSettingList
			End Get
			Set(ByVal Value As CContentSettingCollection)
				myContentSettingList = Value
			End Set
		End Property

		Public Property SubjectSettingList() As CSubjectSettingCollection
			Get
				Return mySubjectSettingList
			End Get
			Set(ByVal Value As CSubjectSettingCollection)
				mySubjectSettingList = Value
			End Set
		End Property

		Public Property PrefixSettingList() As CPrefixSettingCollection
			Get
				Return myPrefixSettingList
			End Get
			Set(ByVal Value As CPrefixSettingCollection)
				myPrefixSettingList = Value
			End Set
		End Property

		Public Property SuffixSettingList() As CSuffixSettingCollection
			Get
				Return mySuffixSettingList
			End Get
			Set(ByVal Value As CSuffixSettingCollection)
				mySuffixSettingList = Value
			End Set
		End Property

		Public Property PrintInSending() As CPrintInSending 'V3L33-392
			Get
				Return myPrintInSending
			End Get
			Set(ByVal value As CPrintInSending)
				myPrintInSending = value
			End Set
		End Property

		''' <summary>
		''' Serialized under the element name "Function", not the property name.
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

		Public Property ScanDefault() As CScanDefault
			Get
				Return myScanDefault
			End Get
			Set(ByVal Value As CScanDefault)
				myScanDefault = Value
			End Set
		End Property

		Public Property CompressMono() As String
			Get
				Return myCompressMono
			End Get
			Set(ByVal Value As String)
				myCompressMono = Value
			End Set
		End Property

		Public Property CompressJpeg() As String
			Get
				Return myCompressJpeg
			End Get
			Set(ByVal Value As String)
				myCompressJpeg = Value
			End Set
		End Property

		Public Property CompactPdfQuality() As String
			Get
				Return myCompactPdfQuality
			End Get
			Set(ByVal Value As String)
				myCompactPdfQuality = Value
			End Set
		End Property

		Public Property ScanToUsb() As CScanToUsb
			Get
				Return myScanToUsb
			End Get
			Set(ByVal Value As CScanToUsb)
				myScanToUsb = Value
			End Set
		End Property

		Public Property OcrSetting() As String
			Get
				Return myOcrSetting
			End Get
			Set(ByVal Value As String)
				myOcrSetting = Value
			End Set
		End Property

		Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
			Get
				Return mySearchablePdfLanguageList
			End Get
			Set(ByVal Value As CSearchablePdfLanguageCollection)
				mySearchablePdfLanguageList = Value
			End Set
		End Property

		Public Property GraphicOutline() As String 'V3L34-405
			Get
				Return myGraphicOutline
			End Get
			Set(ByVal value As String)
				myGraphicOutline = value
			End Set
		End Property

		''' <summary>
		''' The order of assignment does not matter, because each member is set independently. A new
		''' member added here must also be added to Equals.
		''' </summary>
		Public Function Copy() As CScan
			Dim objInfo As New CScan
			With objInfo
				.ContentSettingList = ContentSettingList.Copy
				.SubjectSettingList = SubjectSettingList.Copy
				.PrefixSettingList = PrefixSettingList.Copy
				.SuffixSettingList = SuffixSettingList.Copy
				.PrintInSending = PrintInSending.Copy 'V3L33-392
				.ScanFunction = ScanFunction.Copy
				.ScanDefault = ScanDefault.Copy
				.CompressMono = CompressMono
				.CompressJpeg = CompressJpeg
				.CompactPdfQuality = CompactPdfQuality
				.ScanToUsb = ScanToUsb.Copy
				.OcrSetting = OcrSetting
				.SearchablePdfLanguageList = SearchablePdfLanguageList.Copy
				.GraphicOutline = GraphicOutline 'V3L34-405
			End With
			Return objInfo
		End Function

		''' <summary>
		''' String checks are ordinal and case-sensitive, so "mmr" differs from "Mmr". If a member
		''' on either side is Nothing, Equals throws instead of returning False.
		''' </summary>
		Public Function Equals(ByVal objInfo As CScan) As Boolean
			With objInfo
				If Not ContentSettingList.Equals(.ContentSettingList) Then Return False
				If Not SubjectSettingList.Equals(.SubjectSettingList) Then Return False
				If Not PrefixSettingList.Equals(.PrefixSettingList) Then Return False
				If Not SuffixSettingList.Equals(.SuffixSettingList) Then Return False
				If Not PrintInSending.Equals(.PrintInSending) Then Return False 'V3L33-392
				If Not ScanFunction.Equals(.ScanFunction) Then Return False
				If Not ScanDefault.Equals(.ScanDefault) Then Return False
				If Not CompressMono.Equals(.CompressMono) Then Return False
				If Not CompressJpeg.Equals(.CompressJpeg) Then Return False
				If Not CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
				If Not ScanToUsb.Equals(.ScanToUsb) Then Return False
				If Not OcrSetting.Equals(.OcrSetting) Then Return False
				If Not SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False
				If Not GraphicOutline.Equals(.GraphicOutline) Then Return False 'V3L34-405
			End With
			Return True
		End Function
	End Class
End Namespace
