' Keeps an ordered list of scan and fax counter entries and lets callers read one total by its
' kind. The typed CollectionBase wrappers handle the list itself. Copy clones each element, and
' Equals compares two lists pairwise by index. GetByType turns an ETotalScanFaxCounterType member
' into its name and returns the count of the first entry whose Type equals it, or -1 when there is
' none.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CScanFaxCounterInfoList
		Inherits CollectionBase

		''' <summary>集計機能のScan,Faxカウントのタイプ定数</summary>
		Public Enum ETotalScanFaxCounterType
			''' <summary>読み込み(You Scan)(小サイズ)</summary>
			DocumentReadTotal

			''' <summary>読み込み(You Scan)(大サイズ)</summary>
			DocumentReadLarge

			''' <summary>受信</summary>
			FaxReceive

			''' <summary>送信</summary>
			FaxSend

			''' <summary>ScanPrintでプリントする場合(白黒)</summary>
			ScanPrintBwTotal

			''' <summary>ScanPrintでプリントする場合(カラー)</summary>
			ScanPrintColorTotal

			''' <summary>ScanPrintでプリントする場合(白黒)</summary>
			ScanPrintBwLarge

			''' <summary>ScanPrintでプリントする場合(カラー)</summary>
			ScanPrintColorLarge

			''' <summary>Docx：OCR無し</summary>
			DocxOcrOff

			''' <summary>Docx：OCR有り</summary>
			DocxOcrOn

			''' <summary>Xlsx：OCR無し</summary>
			XlsxOcrOff

			''' <summary>Xlsx：OCR有り</summary>
			XlsxOcrOn

			''' <summary>Pptx：OCR無し</summary>
			PptxOcrOff

			''' <summary>Pptx：OCR有り</summary>
			PptxOcrOn
		End Enum

		Public Sub New()
		End Sub

		''' <summary>
		''' The getter casts the stored Object back to CScanFaxCounterInfo. An index outside 0 to
		''' Count-1 throws ArgumentOutOfRangeException.
		''' </summary>
		Public Default Property Item(ByVal index As Integer) As CScanFaxCounterInfo
			Get
				Return CType(List(index), CScanFaxCounterInfo)
			End Get
			Set(ByVal Value As CScanFaxCounterInfo)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CScanFaxCounterInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CScanFaxCounterInfoList
			Dim objCopy As New CScanFaxCounterInfoList

			For i As Integer = 0 To Me.Count - 1
				objCopy.Add(Me(i).Copy)
			Next

			Return objCopy
		End Function

		''' <summary>
		''' Returns False for a Nothing argument or a different Count. Otherwise the elements are
		''' compared in index order, so reordering the same entries gives False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count = Me.Count Then
			Else
				Return False
			End If

			For i As Integer = 0 To Me.Count - 1
				If objInfo(i).Equals(Me(i)) Then
				Else
					Return False
				End If
			Next

			Return True

		End Function

		''' <summary>
		''' Only member names are used, so the order of the enum's declarations has no effect on
		''' matching. For example, ETotalScanFaxCounterType.DocxOcrOn is looked up as "DocxOcrOn"
		''' and FaxSend as "FaxSend", both ordinally and case-sensitively. A list holding two
		''' entries with the same Type always yields the earlier one.
		''' </summary>
		Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

			Dim strType As String = _Type.ToString

			For i As Integer = 0 To Me.Count - 1
				If Me(i).Type.Equals(strType) Then
					' Text in Count that is not an integer within Long range makes Convert.ToInt64
					' throw. A count of -1 here is indistinguishable from the no-match result
					' below.
					Return Convert.ToInt64(Me(i).Count)
				End If
			Next

			Return -1

		End Function

	End Class
End Namespace
