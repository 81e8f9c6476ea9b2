' Holds a device's storage details as two members, a CStorage and a CHardDiskList, for XML
' serialization. Copy and Equals each hand the work to the same-named methods of both members, so
' their depth and their notion of equality come from those types.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Storage
Namespace AdminInfo
	''' <summary>
	''' ストレージ情報
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
	Public Class CStorageInf

		''' <summary>
		''' ストレージ
		''' </summary>
		Private myStorage As New CStorage()
		Public Property Storage() As CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal Value As CStorage)
				myStorage = Value
			End Set
		End Property

		''' <summary>
		''' ハードディスクリスト
		''' </summary>
		Private myHardDiskList As New CHardDiskList()
		Public Property HardDiskList() As CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set(ByVal Value As CHardDiskList)
				myHardDiskList = Value
			End Set
		End Property

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As CStorageInf
			' Both fields start as new instances, so a fresh object can be copied or compared at
			' once; a property set to Nothing makes Copy or Equals throw NullReferenceException.
			Dim Tmp As New CStorageInf
			With Tmp
				.Storage = Me.Storage.Copy
				.HardDiskList = Me.HardDiskList.Copy
			End With
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">対象オブジェクト</param>
		''' <returns>True:成功 False:失敗</returns>
		Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
			' objInfo must not be Nothing, since the With block reads its members at once.
			With objInfo
				If Not Me.Storage.Equals(.Storage) Then Return False
				If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
