Namespace AdminSetting.Permanent
	''' <summary>
	''' OpenAPIアプリ情報リストコレクションクラスです
	''' </summary>
	''' <remarks></remarks>
    Public Class COpenapiAppList
        Inherits CollectionBase

#Region "Indexer"
		''' <summary>
		''' インデクサ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As Parameter.COpenapiApp
            Get
                ' The index must be 0 to Count-1, otherwise ArgumentOutOfRangeException is thrown.
                Return CType(List(index), Parameter.COpenapiApp)
            End Get
            Set(ByVal value As Parameter.COpenapiApp)
                List(index) = value
            End Set
        End Property
#End Region
#Region "Collection operations"
		''' <summary>
		''' 項目を追加するメソッド
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.COpenapiApp) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so entries are never
            ' Nothing and Copy and Equals can call into each one.
            Return List.Add(value)
        End Function

		''' <summary>
		''' 項目の位置を取得するメソッド
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.COpenapiApp) As Integer
            ' IndexOf, Remove and Contains match by reference through Object.Equals. They do not
            ' use the field comparison in COpenapiApp.Equals.
            Return List.IndexOf(value)
        End Function

		''' <summary>
		''' 項目を挿入するメソッド
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiApp)
            List.Insert(index, value)
        End Sub

		''' <summary>
		''' 項目を削除するメソッド
		''' </summary>
		''' <param name="value"></param>
		''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.COpenapiApp)
            ' Throws ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

		''' <summary>
		''' 含まれるかどうか調べるメソッド
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.COpenapiApp) As Boolean
            Return List.Contains(value)
        End Function
#End Region
#Region "Copy"
		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Copy() As COpenapiAppList
            ' Each item is copied, so edits to the new list's items never reach this list's items.
            Dim aryObject As New COpenapiAppList

            For intLoopCnt As Integer = 0 To Count - 1
                aryObject.Add(Me.Item(intLoopCnt).Copy)

            Next

            Return aryObject

        End Function

#End Region
#Region "Equals"
		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lists of different length are unequal. Equal lengths are compared item by item in
            ' order, so the same items in another order are unequal.
            If objInfo.Count <> Me.Count Then Return False

            For intLoopCnt As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
