' A typed CollectionBase list of Parameter.CTotalCounterInfo entries, plus ETotalCounterType2
' naming the counter kinds a caller can look up. The typed members cast to and from the base
' class's untyped List; Copy rebuilds the list from each entry's Copy, Equals compares two lists
' position by position, and GetByType finds an entry by an enumeration member's name and returns
' its count as a number.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization


Namespace AdminInfo.Counter

	''' <summary>
	''' 集計表示設定情報 (BySize)を保持します。
	''' </summary>
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
	Public Class CTotalCounterInfoList
		Inherits System.Collections.CollectionBase

		''カウンタータイプ定義
		''' <summary>ETotalCounterType2</summary>
		Public Enum ETotalCounterType2
			''' <summary>Total描画処理  </summary>
			Total = 0
			''' <summary>両面枚数描画処理  </summary>
			DuplexTotal
			''' <summary>原稿枚数描画処理  </summary>
			Document
			''' <summary>用紙枚数描画処理  </summary>
			Paper
			''' <summary>Total大判描画処理  </summary>
			TotalLarge
			''' <summary>印刷枚数計描画処理  </summary>
			PrintPageTotal
			''' <summary>A3  </summary>
			PaperSizeA3
			''' <summary>A4  </summary>
			PaperSizeA4
			''' <summary>B4  </summary>
			PaperSizeB4
			''' <summary>B5  </summary>
			PaperSizeB5
			''' <summary>Statement  </summary>
			PaperSizeStatement
			''' <summary>Letter  </summary>
			PaperSizeLetter
			''' <summary>Legal  </summary>
			PaperSizeLegal
			''' <summary>Ledger  </summary>
			PaperSizeLedger
			''' <summary>Long  </summary>
			PaperSizeLong
			''' <summary>JapaneseDoublePostCard  </summary>
			PaperSizeJapaneseDoublePostCard
			''' <summary>In8x10  </summary>
			PaperSizeIn8x10
			''' <summary>In8_1_2x12_11_16  </summary>
			PaperSizeIn8_1_2x12_11_16
			''' <summary>In8x10_1_2  </summary>
			PaperSizeIn8x10_1_2
			''' <summary>Other  </summary>
			PaperSizeOther
			''' <summary>Nin12in1  </summary>
			Nin12in1
			''' <summary>Nin14in1  </summary>
			Nin14in1
			''' <summary>Nin1Other  </summary>
			Nin1Other
			''' <summary>Normal  </summary>
			PaperTypeNormal
			''' <summary>NotDuplex  </summary>
			PaperTypeNotDuplex
			''' <summary>User  </summary>
			PaperTypeUser
			''' <summary>Other  </summary>
			PaperTypeOther
		End Enum

		Public Sub New()
		End Sub

		'コレクション
		Public Default Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
			Get
				Return CType(List(index), Parameter.CTotalCounterInfo)
			End Get
			Set(ByVal Value As Parameter.CTotalCounterInfo)
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
			' CollectionBase rejects Nothing with ArgumentNullException and keeps duplicates; the
			' result is the new entry's zero-based index.
			Return List.Add(value)
		End Function
		Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
			' IndexOf, Remove and Contains match by Object.Equals, which CTotalCounterInfo does
			' not override, so only the same instance is found, not an equal copy.
			Return List.IndexOf(value)
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
			Return List.Contains(value)
		End Function


		Public Function Copy() As CTotalCounterInfoList
			Dim pCloneObj As CTotalCounterInfoList = New CTotalCounterInfoList
			Dim i As Integer

			For i = 0 To Count - 1 Step 1

				pCloneObj.Add(Me(i).Copy)

			Next

			'Ver.1.323 コレクションの場合カウント0の場合もインスタンスを返したほうがコードがすっきりする

			Return pCloneObj

		End Function
		''核
		Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean


			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			Dim i As Integer

			For i = 0 To Count - 1

				' Positional: entries stored as Total then Paper do not equal the same entries
				' stored as Paper then Total.
				If Not objInfo(i).Equals(Me(i)) Then
					Return False
				End If

			Next

			Return True



		End Function

		''' <summary>GetByType</summary>
		Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
			Dim strType As String

			' Uses the member's name, not its number: PaperSizeA4 becomes "PaperSizeA4", and only
			' a Type with exactly that text and case matches; the first match wins.
			strType = _Type.ToString
			For i As Integer = 0 To Count - 1 Step 1
				If Me.Item(i).Type.Equals(strType) Then
					' Item(i).Count is the entry's count text, not the list length;
					' Convert.ToInt64 turns "1500" into 1500 and throws FormatException on text
					' that is not a whole number.
					Return Convert.ToInt64(Me.Item(i).Count)
				End If
			Next
			' -1 signals that no entry has that type.
			Return -1
		End Function

	End Class

End Namespace
