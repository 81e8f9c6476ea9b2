Imports System.Collections
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	''' <summary>
	''' ハードディスク情報を格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
	Public Class CHardDisk

#Region " 内部変数定義 "
		''' <summary>
		''' Name, Size and Used are kept as the strings received. Size and Used are never parsed, so
		''' no unit or numeric range is enforced here.
		''' </summary>
		Private myName As String
		Private mySize As String
		Private myUsed As String
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' ハードディスクドライブ名を取得するか、設定します。
		''' </summary>
		''' <value>ハードディスクドライブ名。</value>
		''' <returns>ハードディスクドライブ名を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property

		''' <summary>
		''' ハードディスクサイズを取得するか、設定します。
		''' </summary>
		''' <value>ハードディスクサイズ。</value>
		''' <returns>ハードディスクサイズを返します。</returns>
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
		''' 使用中ハードディスクサイズを取得するか、設定します。
		''' </summary>
		''' <value>使用中ハードディスクサイズ。</value>
		''' <returns>使用中ハードディスクサイズを返します。</returns>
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
			' Every field starts at "" so Equals can call String.Equals on a new instance.
			' XmlSerializer runs this constructor, so any element missing from the input is left
			' as "".
			myName = ""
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
		Public Function Copy() As CHardDisk
			' Strings are immutable, so copying the references gives an independent copy. A field
			' added later must also be added to the constructor and to Equals.
			Dim objInfo As New CHardDisk
			With objInfo
				.Name = Me.Name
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
		Public Shadows Function Equals(ByVal objInfo As CHardDisk) As Boolean
			' objInfo must not be Nothing, and a Name, Size or Used set to Nothing on this
			' instance throws too. A Nothing field on objInfo only gives False. Comparison is
			' ordinal and case-sensitive, and returns at the first field that differs.
			With objInfo
				If Not Name.Equals(.Name) Then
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
	''' ハードディスク情報のリストを扱うコレクションクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
	Public Class CHardDiskList
		Inherits System.Collections.CollectionBase

#Region " パブリックメソッド "
		''' <summary>
		''' 指定のインデックスに格納されているハードディスク情報を取得します。
		''' </summary>
		''' <param name="index">ハードディスク情報を取得するインデックス。</param>
		''' <returns>指定のインデックスに格納されているハードディスク情報。</returns>
		''' <remarks>
		''' </remarks>
		Default Public Property Item(ByVal index As Integer) As CHardDisk
			Get
				Return CType(List.Item(index), CHardDisk)
			End Get
			Set(ByVal Value As CHardDisk)
				List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' ハードディスク情報を追加します。
		''' </summary>
		''' <param name="value">追加するハードディスク情報。</param>
		''' <returns>追加の結果。エラーの場合は -1 が返る事があります。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Add(ByVal value As CHardDisk) As Integer
			Return List.Add(value)
		End Function

		''' <summary>
		''' 指定のハードディスク情報のインデックスを返します。
		''' </summary>
		''' <param name="value">インデックスを取得するハードディスク情報。</param>
		''' <returns>指定のハードディスク情報のインデックス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function IndexOf(ByVal value As CHardDisk) As Integer
			' IndexOf, Remove and Contains go through Object.Equals. CHardDisk only shadows Equals
			' and does not override it, so these calls match the same instance, not an equal copy.
			Return List.IndexOf(value)
		End Function

		''' <summary>
		''' 指定のインデックスにハードディスク情報を挿入します。
		''' </summary>
		''' <param name="index">ハードディスク情報を挿入するインデックス。</param>
		''' <param name="value">挿入するハードディスク情報。</param>
		''' <remarks>
		''' </remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' ハードディスク情報を削除します。
		''' </summary>
		''' <param name="value">削除するハードディスク情報。</param>
		''' <remarks>
		''' </remarks>
		Public Sub Remove(ByVal value As CHardDisk)
			List.Remove(value)
		End Sub

		''' <summary>
		''' 指定したハードディスク情報がコレクションに含まれているかを返します。
		''' </summary>
		''' <param name="value">検索対象のハードディスク情報。</param>
		''' <returns>含まれているかを表す値。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Contains(ByVal value As CHardDisk) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CHardDiskList
			' Each element goes through CHardDisk.Copy, so the new list shares no element with
			' this one. A Nothing element throws.
			Dim result As New CHardDiskList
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
		Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If
			' Elements are compared by position, so the same disks in a different order are
			' unequal. Two empty lists are equal.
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
