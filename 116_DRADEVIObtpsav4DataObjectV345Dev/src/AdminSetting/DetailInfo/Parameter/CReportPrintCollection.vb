Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
	''' <summary>
	''' CReportPrintのコレクション
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.DetailInfo.Parameter")> _
	Public Class CReportPrintCollection
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' CReportPrintコレクションのプロパティ
		''' </summary>
		''' <param name="index">要素番号</param>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
		Default Public Property Item(ByVal index As Integer) As String
			Get
				' Items come in through the String-typed Add, Insert and setter, and
				' CollectionBase throws ArgumentNullException for Nothing. An index outside 0 to
				' Count-1 throws ArgumentOutOfRangeException.
				Dim myReportPrint As String
				
				myReportPrint = List.Item(index)
			
				' Return the item 
				Return myReportPrint
			End Get
			Set(ByVal Value As String)
				List.Item(index) = Value
			End Set
		End Property
	
		''' <summary>
		''' CReportPrintコレクションに新規要素を加える
		''' </summary>
		''' <param name="value">追加する値
		''' </param>
		''' <returns>要素番号</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As String) As Integer
			' Add an item to the current collection
			Return(List.Add(value))
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As String) As Integer
			' Find and return the location of the supplied item
			Return(List.IndexOf(value))
		End Function
		
		''' <summary>
		''' 任意の場所へ新規要素を挿入する
		''' </summary>
		''' <param name="index">挿入場所</param>
		''' <param name="value">挿入する値</param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As String)
			List.Insert(index, value)
		End Sub 
	
		''' <summary>
		''' 指定した要素を削除する
		''' </summary>
		''' <param name="value">指定要素の値</param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As String)
			' Removes only the first equal string if it occurs more than once. Throws
			' ArgumentException when no element matches.
			List.Remove(value)
		End Sub
	
		''' <summary>
		''' 指定した要素が存在するか確認
		''' </summary>
		''' <param name="value">指定要素の値</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function [Contains](ByVal value As String) As Boolean
			Return(List.Contains(value))
		End Function
	
		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CReportPrintCollection
			Dim myCopy As New CReportPrintCollection()
			Dim i As Integer
			
			' Strings are immutable, so copying the references already gives an independent list.
			' An empty collection yields an empty copy.
			For i = 0 To Me.Count - 1
				myCopy.Add(Me.Item(i))
			Next
			
			Return myCopy
		  
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較インスタンス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
			Dim i As Integer

			' Only this typed overload returns False for Nothing. A call through Object.Equals
			' compares references instead.
			If objInfo Is Nothing Then
				Return False
			End If

			' Lists of different length are unequal. Equal-length lists must match element by
			' element in the same order, with ordinal, case-sensitive string comparison.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
		
			Return True
		End Function

	End Class
End Namespace
