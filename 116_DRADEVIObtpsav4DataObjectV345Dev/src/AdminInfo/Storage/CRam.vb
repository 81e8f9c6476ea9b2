Imports System.Collections
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	''' <summary>
	''' メモリ情報を格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
	Public Class CRam

#Region " 内部変数定義 "
		''' <summary>
		''' StorageType, Size and Used are kept as received strings. Nothing is parsed, so sizes
		''' carry no checked unit or range.
		''' </summary>
		Private myStorageType As String
		Private mySize As String
		Private myUsed As String
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' メモリ種別を取得するか、設定します。
		''' </summary>
		''' <value>メモリ種別。</value>
		''' <returns>メモリ種別を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property StorageType() As String
			Get
				Return myStorageType
			End Get
			Set(ByVal Value As String)
				myStorageType = Value
			End Set
		End Property

		''' <summary>
		''' メモリサイズを取得するか、設定します。
		''' </summary>
		''' <value>メモリサイズ。</value>
		''' <returns>メモリサイズを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Size() As String
			Get
				Return mySize
			End Get
			Set(ByVal Value As String)
				mySize = Value
			End Set
		End Property

		''' <summary>
		''' 使用中メモリサイズを取得するか、設定します。
		''' </summary>
		''' <value>使用中メモリサイズ。</value>
		''' <returns>使用中メモリサイズを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Used() As String
			Get
				Return myUsed
			End Get
			Set(ByVal Value As String)
				myUsed = Value
			End Set
		End Property
#End Region

#Region " コンストラクタ/デストラクタ "
		''' <summary>コンストラクタです。</summary>
		''' <remarks>
		''' </remarks>
		Public Sub New()
			' Every field starts at "" so Equals works on a new instance. XmlSerializer calls this
			' constructor, so omitted elements stay "".
			myStorageType = ""
			mySize = ""
			myUsed = ""
		End Sub
#End Region

#Region " パブリックメソッド "
		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CRam
			' Sharing immutable strings is enough for an independent copy. A new field has to be
			' added here, in the constructor and in Equals.
			Dim objInfo As New CRam
			With objInfo
				.StorageType = Me.StorageType
				.Size = Me.Size
				.Used = Me.Used
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 引数と現在のインスタンスが等しいかを表す値を返します。
		''' </summary>
		''' <param name="objInfo">比較する対象のインスタンス。</param>
		''' <returns>同値の場合 True、等しくない場合 False。</returns>
		''' <remarks>
		''' </remarks>
		Public Shadows Function Equals(ByVal objInfo As CRam) As Boolean
			' objInfo must not be Nothing, and neither may any field of this instance. A Nothing
			' field on objInfo only yields False. Strings compare ordinally and the first
			' difference returns False.
			With objInfo
				If Not StorageType.Equals(.StorageType) Then
					Return False
				End If
				If Not Size.Equals(.Size) Then
					Return False
				End If
				If Not Used.Equals(.Used) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

	End Class

End Namespace

Namespace AdminInfo.Storage
	''' <summary>
	''' メモリ情報のリストを扱うコレクションクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
	Public Class CRamList
		Inherits System.Collections.CollectionBase

#Region " パブリックメソッド "
		''' <summary>
		''' 指定のインデックスに格納されているメモリ情報を取得します。
		''' </summary>
		''' <param name="index">メモリ情報を取得するインデックス。</param>
		''' <returns>指定のインデックスに格納されているメモリ情報。</returns>
		''' <remarks>
		''' </remarks>
		Default Public Property Item(ByVal index As Integer) As CRam
			Get
				Return CType(List.Item(index), CRam)
			End Get
			Set(ByVal Value As CRam)
				List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' メモリ情報を追加します。
		''' </summary>
		''' <param name="value">追加するメモリ情報。</param>
		''' <returns>追加の結果。エラーの場合は -1 が返る事があります。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Add(ByVal value As CRam) As Integer
			Return List.Add(value)
		End Function

		''' <summary>
		''' 指定のメモリ情報のインデックスを返します。
		''' </summary>
		''' <param name="value">インデックスを取得するメモリ情報。</param>
		''' <returns>指定のメモリ情報のインデックス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function IndexOf(ByVal value As CRam) As Integer
			' The lookup uses Object.Equals, which CRam does not override, so only the identical
			' instance is found.
			Return List.IndexOf(value)
		End Function

		''' <summary>
		''' 指定のインデックスにメモリ情報を挿入します。
		''' </summary>
		''' <param name="index">メモリ情報を挿入するインデックス。</param>
		''' <param name="value">挿入するメモリ情報。</param>
		''' <remarks>
		''' </remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' メモリ情報を削除します。
		''' </summary>
		''' <param name="value">削除するメモリ情報。</param>
		''' <remarks>
		''' </remarks>
		Public Sub Remove(ByVal value As CRam)
			List.Remove(value)
		End Sub

		''' <summary>
		''' 指定したメモリ情報がコレクションに含まれているかを返します。
		''' </summary>
		''' <param name="value">検索対象のメモリ情報。</param>
		''' <returns>含まれているかを表す値。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Contains(ByVal value As CRam) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CRamList
			' Items are copied one by one with CRam.Copy, so the copy shares no CRam. A Nothing
			' item throws.
			Dim result As New CRamList
			For index As Integer = 0 To Count - 1
				result.Add(Me.Item(index).Copy)
			Next
			Return result
		End Function

		''' <summary>
		''' 引数と現在のインスタンスが等しいかを表す値を返します。
		''' </summary>
		''' <param name="objInfo">比較する対象のインスタンス。</param>
		''' <returns>同値の場合 True、等しくない場合 False。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Equals(ByVal objInfo As CRamList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If
			' The comparison is positional, so equal items in another order make the lists
			' unequal. An empty list equals another empty list.
			For index As Integer = 0 To Count - 1
				If Not objInfo.Item(index).Equals(Me.Item(index)) Then
					Return False
				End If
			Next
			Return True
		End Function

#End Region

	End Class

End Namespace
