' Holds one per-paper-size counter entry: an index, a size code, a paper type and a count. All
' four are strings that start empty, so none is Nothing on a new instance. Copy assigns the four
' strings to a new object, and Equals compares them in that order with ordinal string equality.
Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' カウンタ情報
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter.Parameter")> _
	Public Class CBySizeCounterInfo

		''' <summary>
		''' インデックス
		''' </summary>
		Private myIndex As String = ""
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

		''' <summary>
		''' 定形サイズコード
		''' </summary>
		Private mySizeCode As String = ""
		''' <summary>
		''' CBySizeCounterInfoList.GetByType matches this value against EComSizeCode member names,
		''' so the entry is found only when it holds the exact name, such as "A4".
		''' </summary>
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property

		''' <summary>
		''' 用紙タイプ
		''' </summary>
		Private myPaperType As String = ""
		Public Property PaperType() As String
			Get
				Return myPaperType
			End Get
			Set(ByVal Value As String)
				myPaperType = Value
			End Set
		End Property

		''' <summary>
		''' カウンタ値
		''' </summary>
		Private myCount As String = ""
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As CBySizeCounterInfo
			Dim Tmp As New CBySizeCounterInfo
			With Tmp
				.Index = Me.Index
				.SizeCode = Me.SizeCode
				.PaperType = Me.PaperType
				.Count = Me.Count
			End With
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">対象オブジェクト</param>
		''' <returns>True:成功 False:失敗</returns>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
			' objInfo and this object's four strings must not be Nothing; the text is compared
			' rather than the number, so "0100" and "100" count as different.
			With objInfo
				If Not Me.Index.Equals(.Index) Then Return False
				If Not Me.SizeCode.Equals(.SizeCode) Then Return False
				If Not Me.PaperType.Equals(.PaperType) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
