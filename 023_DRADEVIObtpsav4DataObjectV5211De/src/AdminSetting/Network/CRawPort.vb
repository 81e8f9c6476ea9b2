' Wraps the list of raw-port settings for XML serialization and offers copy, comparison and lookup
' by index. The list is created by the field initializer and serialized under the element name
' PortInfoList. Copy and Equals both delegate to the list's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' [Network]-[RawPort]
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
	Public Class CRawPort
		Private myPortSettingList As New CPortSettingList		' [ポートリスト]
		' --------------------------------------------------------------------------------------------- '
		Public Const PortSettingList_MAX As Integer = 6

		''' <summary>
		''' [ポートリスト]
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement("PortInfoList")> _
		Public Property PortSettingList() As CPortSettingList
			Get
				Return myPortSettingList
			End Get
			Set(ByVal value As CPortSettingList)
				myPortSettingList = value
			End Set
		End Property

		Public Sub New()
			' ---------------------------------------------------------------------- '
		End Sub

		''' <summary>
		''' Copy関数
		''' </summary>
		''' <remarks></remarks>
		Public Function Copy() As CRawPort
			Dim objInfo As CRawPort

			objInfo = New CRawPort
			With objInfo
				' The list that the new instance's initializer created is replaced by the copied
				' one.
				.PortSettingList = PortSettingList.Copy()
			End With
			Return objInfo
		End Function

		''' <summary>
		''' プロパティの比較関数
		''' </summary>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CRawPort) As Boolean

			With objInfo
				' objInfo must not be Nothing, and neither may this instance's list.
				If PortSettingList.Equals(.PortSettingList) = False Then Return False
			End With
			Return True
		End Function


		''' <summary>
		''' インデックスの設定チェック
		''' </summary>
		''' <param name="_Index">インデックス値</param>
		''' <returns>ポートの設定データオブジェクト</returns>
		''' <remarks></remarks>
		Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
			' Linear search in list order. It returns the first entry whose Index equals _Index,
			' so with duplicate indexes the later entries are never returned. It returns Nothing
			' when nothing matches or the list is empty.
			Dim i As Integer = 0

			For i = 0 To myPortSettingList.Count - 1
				If myPortSettingList.Item(i).Index = _Index Then
					Return myPortSettingList.Item(i)
				End If
			Next

			' 一致する場合なし
			Return Nothing
		End Function

	End Class
End Namespace
