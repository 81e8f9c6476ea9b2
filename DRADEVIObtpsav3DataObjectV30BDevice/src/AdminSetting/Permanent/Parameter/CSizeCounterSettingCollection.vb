Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    	''' <summary>
    	''' SizeCounterSettingのコレクション
    	''' </summary>
    	<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    	Public Class CSizeCounterSettingCollection
    		Inherits System.Collections.CollectionBase
    		''' <summary>
    		''' コンストラクタ
    		''' </summary>
    		''' <remarks></remarks>
    		Public Sub New()
    			' CollectionBase keeps the entries. Every add, insert or replace runs its validation,
    			' and a Nothing value is refused with ArgumentNullException.
    			MyBase.New()
    		End Sub

    		''' <summary>
    		''' インデクサー
    		''' </summary>
    		''' <remarks></remarks>
    		Default Public Property Item(ByVal index As Integer) As CSizeCounterSetting
    			Get
    				Return CType(List.Item(index), CSizeCounterSetting)
    			End Get
    			Set(ByVal value As CSizeCounterSetting)
    				List.Item(index) = value
    			End Set
    		End Property

    		''' <summary>
    		''' アイテムの追加
    		''' </summary>
    		''' <param name="value"></param>
    		''' <returns>追加先のインデックス</returns>
    		''' <remarks></remarks>
    		Public Function Add(ByVal value As CSizeCounterSetting) As Integer
    			' XmlSerializer reads this collection back through this Add and the Integer indexer,
    			' so both must stay public with these signatures.
    			Return (List.Add(value))
    		End Function

    		''' <summary>
    		''' インデックス取得
    		''' </summary>
    		''' <param name="value"></param>
    		''' <returns>あるなら対象インデックス ないなら-1</returns>
    		''' <remarks></remarks>
    		Public Function IndexOf(ByVal value As CSizeCounterSetting) As Integer
    			Return (List.IndexOf(value))
    		End Function

    		''' <summary>
    		''' アイテムの挿入
    		''' </summary>
    		''' <param name="index"></param>
    		''' <param name="value"></param>
    		''' <remarks></remarks>
    		Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounterSetting)
    			List.Insert(index, value)
    		End Sub

    		''' <summary>
    		''' アイテムの削除
    		''' </summary>
    		''' <param name="value"></param>
    		''' <remarks></remarks>
    		Public Sub Remove(ByVal value As CSizeCounterSetting)
    			' CollectionBase throws ArgumentException when the value is not in the list.
    			List.Remove(value)
    		End Sub

    		''' <summary>
    		''' 指定のアイテムがリストにあるか
    		''' </summary>
    		''' <param name="value"></param>
    		''' <returns>あるならTrue</returns>
    		''' <remarks></remarks>
    		Public Function Contains(ByVal value As CSizeCounterSetting) As Boolean
    			Return (List.Contains(value))
    		End Function

    #Region "複写処理"
    		''' <summary>
    		''' 複写処理
    		''' </summary>
    		''' <returns>複写された自身のクローン</returns>
    		''' <remarks></remarks>
    		Public Function Copy() As CSizeCounterSettingCollection
    			Dim objNew As New CSizeCounterSettingCollection
    			For i As Integer = 0 To Count - 1
    				' Each entry goes through its own Copy and is added in the same order.
    				objNew.Add(Me.Item(i).Copy())
    			Next
    			Return (objNew)
    		End Function

    		''' <summary>
    		''' 比較処理
    		''' </summary>
    		''' <param name="objInfo">比較対象</param>
    		''' <returns>True:内容一致 False:内容不一致</returns>
    		''' <remarks></remarks>
    		Public Function Equals(ByVal objInfo As CSizeCounterSettingCollection) As Boolean
    			'引数がNULLなら、不一致として返します
    			If (objInfo Is Nothing) Then Return (False)

    			'要素数が異なっていたら、不一致として返します
    			If (objInfo.Count <> Me.Count) Then Return (False)

    			'全要素を比較し、異なっていたら不一致として返します
    			For i As Integer = 0 To Me.Count - 1
    				' Entries are compared position by position, so the same entries in another order
    				' compare unequal. Two empty collections compare equal.
    				If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
    					Return (False)
    				End If
    			Next

    			Return (True)
    		End Function
    #End Region

    	End Class
End Namespace
