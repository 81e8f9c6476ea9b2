Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	''' <summary>
	''' メモリ情報リストを格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
	Public Class CStorage

#Region " 内部変数定義 "
		''' <summary>
		''' The list is created up front so Copy and Equals work on a new instance. Assigning
		''' Nothing through RamList makes both throw.
		''' </summary>
		Private myRamList As New CRamList
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' メモリ情報を取得するか、設定します。
		''' </summary>
		''' <value>メモリ情報リスト。</value>
		''' <returns>メモリ情報リストを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property RamList() As CRamList
			Get
				Return myRamList
			End Get
			Set(ByVal Value As CRamList)
				myRamList = Value
			End Set
		End Property

#End Region

#Region " コンストラクタ/デストラクタ "
		''' <summary>コンストラクタです。</summary>
		''' <remarks>
		''' </remarks>
		Public Sub New()
		End Sub
#End Region

#Region " パブリックメソッド "
		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CStorage
			Dim objInfo As New CStorage
			With objInfo
				' The list is copied element by element, so the copy shares no CRam with this
				' instance.
				.RamList = RamList.Copy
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
		Public Shadows Function Equals(ByVal objInfo As CStorage) As Boolean
			' objInfo must not be Nothing. A Nothing RamList on objInfo only yields False.
			With objInfo
				If Not RamList.Equals(.RamList) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

	End Class

End Namespace
